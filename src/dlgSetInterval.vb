''' <summary>
''' Modal dialog for the slideshow timer interval in seconds. Callers set prpInterval, show the
''' dialog, and use prpInterval only when prpResult is True.
''' </summary>
Friend Class dlgSetInterval
    '---------- common data ----------
    Private g_objOmitDoubleClick As clsOmitDoubleClick2
    ''' <summary>
    ''' The click handlers act only while this flag is True; it is handed to clsOmitDoubleClick2
    ''' when the form is built.
    ''' </summary>
    Private g_blnEnabledODC As Boolean = False
    Private g_clsNotUpdate As clsCheckNotUpdate3
    '---------- original data ----------
    Private g_intInterval As Integer = 0
    Private g_blnResult As Boolean
    '===============================================================
    ' form procedure 
    '===============================================================
    Friend Sub New()
        MyBase.New()

        InitializeComponent()

        ' With AutoScaleMode None the form does not scale itself, so the DPI call below is the
        ' only scaling.
        If Not Me.DesignMode Then
            '---------- common data ----------
            'object instance
            g_objOmitDoubleClick = New clsOmitDoubleClick2(Me, True, g_blnEnabledODC)
            g_clsNotUpdate = New clsCheckNotUpdate3(Me, g_objOmitDoubleClick, Nothing)

            '' Adjust Form size by Windows DPI setting
            GP_AdjustFormSizeByDpi3(Me)
        End If
    End Sub

    Private Sub Form_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        '------------------------------------------------------------------------------------------------------------------
        '   機能        : フォームの shown イベントハンドラ
        '
        '   機能説明    : タイマ間隔の秒数を入力するダイアログボックスを初期表示する
        '
        '   任意の Parameter ByVal    sender    As System.Object)
        '             ByVal    e         As System.EventArgs)
        '   返り値      : なし
        '
        '   機能維持情報
        '       作成日          2020/06/20
        '       最終更新日      -
        '------------------------------------------------------------------------------------------------------------------

        Me.g_clsNotUpdate.FatalError = False

        ' Reset on every showing so that an earlier save is not reported again.
        Me.g_blnResult = False

        ' NumericUpDown.Value throws ArgumentOutOfRangeException outside its Minimum and Maximum,
        ' so g_intInterval must be within 1 to 18000 here.
        Me.NUD_INTERVAL.Value = Me.g_intInterval

        ' Cleared after the value is filled in; GP_OK_Click saves only once this has become True.
        Me.g_clsNotUpdate.NotUpdate = False
        Me.g_objOmitDoubleClick.Shown = True

    End Sub

    ''' <summary>
    ''' The button is zero-sized and is the form's CancelButton, so Esc triggers it. Its
    ''' DialogResult of Cancel closes the modal dialog even when this handler does nothing.
    ''' </summary>
    Private Sub BTN_CANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_CANCEL.Click
        '--------------------------------------------------------------------------------
        '   機能        : "<キャンセル>"、"<戻る>"ボタンクリック処理関数
        '
        '   機能説明    : ダイアログをキャンセルする。
        '
        '   備考        : 
        '
        '   任意の Parameter ByVal    sender    As System.Object)
        '           Parameter ByVal    e         As System.EventArgs)
        '   例外        : なし
        '--------------------------------------------------------------------------------

        If Me.g_blnEnabledODC Then
            '===== when omitting the double click =====
            ' Checks the state of the form.
            If Not Me.g_objOmitDoubleClick.CheckDoubleClick(True) Then
                '' not double clicked
                Me.Close()
            End If
            '═════ when omitting the double click ═════
            '----- when processing the double click -----
            '' nothing to do
            '+++++ when processing the double click +++++
        Else
            '=== when forgiving the double click ===
            '' nothing to do
            '=== when forgiving the double click ===
        End If

    End Sub

    Private Sub BTN_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_OK.Click
        '--------------------------------------------------------------------------------
        '   機能        : "<保存>"/"<登録>"ボタンクリック処理関数
        '
        '   機能説明    : 以下の作業を行なった後、ダイアログを閉じる。
        '                   ・ 入力・変更が行なわれていなければ、ダイアログを閉じる。
        '
        '   備考        : なし
        '
        '   Parameter ByVal    sender    As System.Object)
        '             ByVal    e         As System.EventArgs)
        '   例外        : なし
        '--------------------------------------------------------------------------------

        If Me.g_blnEnabledODC Then
            '===== when omitting the double click =====
            ' Checks the state of the form.
            If Not Me.g_objOmitDoubleClick.CheckDoubleClick(False) Then
                '' not double clicked
                '' Anything double-clicked does not have possibility to be kept selected.
                '' Although "Windows" sets a focus on a double-clicked button as everything double-clicked,"Windows" does not set the focus on a double-clicked button depending on the one. To avoid this possibility, 
                '' `Microsoft Knowledge Base article-324004` is referred. 
                '' A focus is put on a double-clicked button, and a message processing work that this button has is completed before calling the click event procedure of the button.
                Me.BTN_OK.Focus()
                '' Pumping to a message pump and processing it of the waiting message
                System.Windows.Forms.Application.DoEvents()
                Call GP_OK_Click()
            End If
            '═════ when omitting the double click ═════
            '----- when processing the double click -----
            '' nothing to do
            '+++++ when processing the double click +++++
        Else
            '=== when forgiving the double click ===
            '' nothing to do
            '=== when forgiving the double click ===
        End If

    End Sub

    ''' <summary>
    ''' Saves only after a change since Form_Shown; confirming the value as shown is refused with a
    ''' warning. The value is within 1 to 18000, so CInt cannot overflow.
    ''' </summary>
    Private Sub GP_OK_Click()

        '' 入力／変更されているかチェック
        '' 入力・変更が行なわれていなければ、ダイアログを閉じる。
        If Not Me.g_clsNotUpdate.NotUpdate Then
            '' 入力／変更が行なわれていない時
            Call MessageBox2.DialogShow(Me, "どの項目も入力／変更が行なわれていません。", g_cnsTitle, _
                                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        '===== 入力・変更が行なわれている時 =====
        Me.g_intInterval = CInt(Me.NUD_INTERVAL.Value)
        '-----
        Me.g_blnResult = True
        '
        Me.g_clsNotUpdate.NotUpdate = False
        ' Close leaves DialogResult as Cancel on a modal form, so callers must test prpResult.
        Me.Close()
    End Sub

    '===============================================================
    ' property procedure 
    '===============================================================
    Friend Property prpInterval() As Integer
        Get
            ' Seconds, within 1 to 18000 after a save.
            Return Me.g_intInterval
        End Get
        Set(ByVal value As Integer)
            Me.g_intInterval = value
        End Set
    End Property

    Friend ReadOnly Property prpResult() As Boolean
        Get
            Return Me.g_blnResult
        End Get
    End Property
End Class
