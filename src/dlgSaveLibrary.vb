''' <summary>
''' Modal dialog that saves the current view under a title, either into the first of the twenty
''' library slots that is free or over the selected slot. Callers set prpTitle and prpCurrLibIndex,
''' show the dialog, then read prpResult, prpTitle, prpNewLibrary and prpCurrLibIndex.
''' </summary>
Friend Class dlgSaveLibrary
    '---------- common data ----------
    Private g_objOmitDoubleClick As clsOmitDoubleClick2
    ''' <summary>
    ''' The click handlers act only while this flag is True; it is handed to clsOmitDoubleClick2
    ''' when the form is built.
    ''' </summary>
    Private g_blnEnabledODC As Boolean = False
    Private g_clsNotUpdate As clsCheckNotUpdate3
    '---------- original data ----------
    Private g_tblCurrLibIndex As Integer
    Private g_strTitle As String
    Private g_blnNewLibrary As Boolean
    Private g_blnResult As Boolean
    '
    Private g_tblListTitle() As String
    '===============================================================
    ' form procedure 
    '===============================================================
    Friend Sub New()
        MyBase.New()

        InitializeComponent()

        ' This runs after InitializeComponent because it works on the created controls. With
        ' AutoScaleMode None the form does not scale itself, so the DPI call below is the only
        ' scaling.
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
        Dim cntListTitleNG As Integer
        Dim i As Integer

        Me.g_clsNotUpdate.FatalError = False

        ' Reset on every showing so that a result from an earlier showing of the same instance is
        ' not reported again.
        Me.g_blnResult = False

        Me.TXT_TITLE.Text = Me.g_strTitle
        With My.Settings
            ' Element i holds My.Settings.LibraryTitle(i+1), so index 0 is LibraryTitle01 and
            ' index 19 is LibraryTitle20. An empty string marks a free slot.
            Me.g_tblListTitle = New String(19) {.LibraryTitle01, .LibraryTitle02, .LibraryTitle03, .LibraryTitle04, .LibraryTitle05, _
                                                .LibraryTitle06, .LibraryTitle07, .LibraryTitle08, .LibraryTitle09, .LibraryTitle10, _
                                                .LibraryTitle11, .LibraryTitle12, .LibraryTitle13, .LibraryTitle14, .LibraryTitle15, _
                                                .LibraryTitle16, .LibraryTitle17, .LibraryTitle18, .LibraryTitle19, .LibraryTitle20}
        End With
        cntListTitleNG = 0
        For i = 0 To 19
            If Me.g_tblListTitle(i).Length = 0 Then
                cntListTitleNG += 1
            End If
        Next i
        ' Add mode is offered only when some slot is free. If no slot is free and none is
        ' selected, neither option is checked, so FP_CheckForm takes the add branch and reports
        ' that no slot is free.
        Me.OPT_MODE_ADD.Checked = cntListTitleNG <> 0
        Me.OPT_MODE_ADD.Enabled = cntListTitleNG <> 0
        ' A negative index means no library is selected, so replacing is not offered.
        Me.OPT_MODE_REP.Enabled = Me.g_tblCurrLibIndex >= 0

        ' Cleared after the controls are filled; GP_OK_Click saves only once this has become True.
        Me.g_clsNotUpdate.NotUpdate = False
        Me.g_objOmitDoubleClick.Shown = True
    End Sub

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
        '                   ・ 画面項目値チェック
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

    Private Sub GP_OK_Click()
        Dim idxBlankTitle As Integer
        Dim strTitle As String

        '' 入力／変更されているかチェック
        '' 入力・変更が行なわれていなければ、ダイアログを閉じる。
        If Not Me.g_clsNotUpdate.NotUpdate Then
            '' 入力／変更が行なわれていない時
            Call MessageBox2.DialogShow(Me, "どの項目も入力／変更が行なわれていません。", g_cnsTitle, _
                                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            ' The dialog stays open here; Esc still cancels.
            Exit Sub
        End If

        '===== 入力・変更が行なわれている時 =====
        ' 画面項目チェック
        If FP_CheckForm() Then
            '-----
            If Me.OPT_MODE_ADD.Checked Then
                '' 追加モードの時
                '' 新規にライブラリに追加する時のライブラリ番号を設定
                For idxBlankTitle = 0 To 19
                    ' In add mode FP_CheckForm has already found a free slot, so this loop always
                    ' sets the index. Example: slots 0 and 1 titled and slot 2 empty gives index
                    ' 2.
                    If Me.g_tblListTitle(idxBlankTitle).Length = 0 Then
                        'ブランクライブラリあり
                        Me.g_tblCurrLibIndex = idxBlankTitle
                        Exit For
                    End If
                Next idxBlankTitle
            End If
            '-----
            strTitle = Me.TXT_TITLE.Text.ToString.Trim
            ' The title goes back trimmed, the same text FP_CheckForm checked.
            Me.g_strTitle = strTitle
            Me.g_blnNewLibrary = Me.OPT_MODE_ADD.Checked
            '
            Me.g_blnResult = True
            '
            Me.g_clsNotUpdate.NotUpdate = False
            ' Close leaves DialogResult as Cancel on a modal form, so callers must test prpResult
            ' instead.
            Me.Close()
        End If
    End Sub

    '===============================================================
    ' 関数定義
    '===============================================================
    Private Function FP_CheckForm() As Boolean
        ' 返り値 : True ; 正常終了、False ; 異常終了
        ' 機能説明 : 画面項目の値をチェックする。
        '   ・ タイトル（必須）
        '   ・ 登録済みライブラリの置き換えモードの時、既に登録されているライブラリを指定した時
        '   ・ 追加モードの時、既に登録されているライブラリを指定した時

        Dim i As Integer
        Dim j As Integer
        Dim cntNew As Integer
        '
        ' ローカル変数
        Dim strMsg As String = String.Empty
        Dim strTitle As String

        '===============================================================
        ' 処理開始
        '===============================================================
        ' タイトル
        strTitle = Me.TXT_TITLE.Text.ToString.Trim
        If strTitle.Length = 0 Then
            Call GP_AppendMessage(strMsg, "「タイトル」が入力されていません。")
        Else
            If Me.OPT_MODE_REP.Checked Then
                '' 登録済みライブラリの置き換えモードの時
                j = 0
                Do While j <= 19
                    ' The selected slot is skipped, so a replacement may keep its own title.
                    ' Stored titles are compared as they are, untrimmed.
                    If Me.g_tblListTitle(j) = strTitle AndAlso j <> Me.g_tblCurrLibIndex Then
                        Exit Do
                    End If
                    j += 1
                Loop
                ' j ends at or below 19 only when a clash was found.
                If j <= 19 Then
                    Call GP_AppendMessage(strMsg, "「タイトル」が重複しています。")
                End If
            Else
                '' 新規にライブラリに追加する時
                i = 0
                cntNew = 0
                Do While i <= 19
                    ' The title is non-empty here, so a free slot never counts as a clash.
                    If Me.g_tblListTitle(i) = strTitle Then
                        Exit Do
                    End If
                    If Me.g_tblListTitle(i).Length = 0 Then
                        cntNew += 1
                    End If
                    i += 1
                Loop
                If i <= 19 Then
                    Call GP_AppendMessage(strMsg, "「タイトル」が重複しています。")
                Else
                    ' No clash means the loop ran through all twenty slots, so cntNew counts every
                    ' free slot.
                    If cntNew = 0 Then
                        Call GP_AppendMessage(strMsg, "新規に登録する空きライブラリがありません。")
                    End If
                End If
            End If
        End If

        ' Messages are gathered first so that one box lists every problem; returning False keeps
        ' the dialog open.
        If strMsg.Length <> 0 Then
            Call MessageBox2.DialogShow(Me, strMsg, g_cnsTitle, _
                                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Return False
        End If

        Return True
    End Function

    '===============================================================
    ' property procedure 
    '===============================================================
    Friend Property prpCurrLibIndex() As Integer
        Get
            ' Input: the selected slot, 0 to 19, or negative for none. After a save in add mode:
            ' the free slot that was chosen.
            Return Me.g_tblCurrLibIndex
        End Get
        Set(ByVal value As Integer)
            Me.g_tblCurrLibIndex = value
        End Set
    End Property
    Friend Property prpTitle() As String
        Get
            ' Input: the initial title text. After a save: the trimmed title.
            Return Me.g_strTitle
        End Get
        Set(ByVal value As String)
            Me.g_strTitle = value
        End Set
    End Property
    Friend ReadOnly Property prpNewLibrary() As Boolean
        Get
            ' Meaningful only when prpResult is True.
            Return Me.g_blnNewLibrary
        End Get
    End Property
    Friend ReadOnly Property prpResult() As Boolean
        Get
            Return Me.g_blnResult
        End Get
    End Property

End Class
