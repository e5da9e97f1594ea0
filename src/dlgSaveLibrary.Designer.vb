<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgSaveLibrary
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ' メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    ' Windows フォーム デザイナーを使用して変更できます。  
    ' コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TXT_TITLE = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GRB_MODE = New System.Windows.Forms.GroupBox()
        Me.OPT_MODE_REP = New System.Windows.Forms.RadioButton()
        Me.OPT_MODE_ADD = New System.Windows.Forms.RadioButton()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.BTN_CANCEL = New System.Windows.Forms.Button()
        Me.GRB_MODE.SuspendLayout()
        Me.SuspendLayout()
        '
        'TXT_TITLE
        '
        Me.TXT_TITLE.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TXT_TITLE.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TXT_TITLE.Location = New System.Drawing.Point(68, 8)
        Me.TXT_TITLE.MaxLength = 100
        Me.TXT_TITLE.Name = "TXT_TITLE"
        Me.TXT_TITLE.Size = New System.Drawing.Size(300, 20)
        Me.TXT_TITLE.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Green
        Me.Label1.Location = New System.Drawing.Point(21, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 12)
        Me.Label1.TabIndex = 101
        Me.Label1.Text = "タイトル"
        '
        'GRB_MODE
        '
        Me.GRB_MODE.Controls.Add(Me.OPT_MODE_REP)
        Me.GRB_MODE.Controls.Add(Me.OPT_MODE_ADD)
        Me.GRB_MODE.ForeColor = System.Drawing.Color.Purple
        Me.GRB_MODE.Location = New System.Drawing.Point(7, 34)
        Me.GRB_MODE.Name = "GRB_MODE"
        Me.GRB_MODE.Size = New System.Drawing.Size(359, 56)
        Me.GRB_MODE.TabIndex = 1
        Me.GRB_MODE.TabStop = False
        Me.GRB_MODE.Text = "登録モード"
        '
        'OPT_MODE_REP
        '
        Me.OPT_MODE_REP.AutoSize = True
        Me.OPT_MODE_REP.ForeColor = System.Drawing.Color.Blue
        Me.OPT_MODE_REP.Location = New System.Drawing.Point(63, 33)
        Me.OPT_MODE_REP.Name = "OPT_MODE_REP"
        Me.OPT_MODE_REP.Size = New System.Drawing.Size(176, 16)
        Me.OPT_MODE_REP.TabIndex = 1
        Me.OPT_MODE_REP.TabStop = True
        Me.OPT_MODE_REP.Text = "選択中のライブラリを置き換え"
        Me.OPT_MODE_REP.UseVisualStyleBackColor = True
        '
        'OPT_MODE_ADD
        '
        Me.OPT_MODE_ADD.AutoSize = True
        Me.OPT_MODE_ADD.Checked = True
        Me.OPT_MODE_ADD.ForeColor = System.Drawing.Color.Blue
        Me.OPT_MODE_ADD.Location = New System.Drawing.Point(63, 14)
        Me.OPT_MODE_ADD.Name = "OPT_MODE_ADD"
        Me.OPT_MODE_ADD.Size = New System.Drawing.Size(150, 16)
        Me.OPT_MODE_ADD.TabIndex = 0
        Me.OPT_MODE_ADD.TabStop = True
        Me.OPT_MODE_ADD.Text = "新規ライブラリとして登録"
        Me.OPT_MODE_ADD.UseVisualStyleBackColor = True
        '
        'BTN_OK
        '
        Me.BTN_OK.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BTN_OK.ForeColor = System.Drawing.Color.Red
        Me.BTN_OK.Location = New System.Drawing.Point(245, 94)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.Size = New System.Drawing.Size(122, 27)
        Me.BTN_OK.TabIndex = 2
        Me.BTN_OK.Text = "保存"
        Me.BTN_OK.UseVisualStyleBackColor = True
        '
        'BTN_CANCEL
        '
        Me.BTN_CANCEL.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_CANCEL.Location = New System.Drawing.Point(0, 0)
        Me.BTN_CANCEL.Name = "BTN_CANCEL"
        Me.BTN_CANCEL.Size = New System.Drawing.Size(0, 0)
        Me.BTN_CANCEL.TabIndex = 999
        Me.BTN_CANCEL.TabStop = False
        Me.BTN_CANCEL.Text = "Cancel"
        Me.BTN_CANCEL.UseVisualStyleBackColor = True
        '
        'dlgSaveLibrary
        '
        Me.AcceptButton = Me.BTN_OK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.CancelButton = Me.BTN_CANCEL
        Me.ClientSize = New System.Drawing.Size(374, 125)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.GRB_MODE)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TXT_TITLE)
        Me.Controls.Add(Me.BTN_CANCEL)
        Me.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgSaveLibrary"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ライブラリに保存"
        Me.GRB_MODE.ResumeLayout(False)
        Me.GRB_MODE.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TXT_TITLE As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GRB_MODE As System.Windows.Forms.GroupBox
    Friend WithEvents OPT_MODE_REP As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_MODE_ADD As System.Windows.Forms.RadioButton
    Friend WithEvents BTN_OK As System.Windows.Forms.Button
    Friend WithEvents BTN_CANCEL As System.Windows.Forms.Button
End Class
