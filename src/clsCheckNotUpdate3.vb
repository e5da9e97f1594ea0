''' <summary>
''' Tracks whether the user has changed any input on a form and, when the form closes with such
''' changes, asks for confirmation through MessageBox2.DialogShow. The constructor walks the form's
''' control tree once and hooks each editable control's change event to Controls_ValueChanged, which
''' raises the pending-change flag; it also hooks the form's FormClosing. While closing, the prompt
''' is skipped if LockItem or FatalError is set, and a one-shot message from NotUpdateMSG_Tmp
''' replaces the default text for a single prompt. Declining the prompt cancels the close and clears
''' the Closing flag of the shared clsOmitDoubleClick2, so that object stops treating the form as
''' closing.
''' </summary>
Class clsCheckNotUpdate3

    ' ********************************************************************************
    '   変数宣言
    ' ********************************************************************************
    Private g_objOwnerForm As Object = Nothing

    Private g_objOmitDoubleClick As clsOmitDoubleClick2
    ''' <summary>
    ''' Default dialog title only; the constructor replaces it with the owner form's Text.
    ''' </summary>
    Private g_cnsProgTitle As String = "未更新終了チェック"

    ''' <summary>
    ''' Raised by any hooked change event and by the NotUpdate setter; it is the only condition that
    ''' makes closing show the prompt.
    ''' </summary>
    Private g_swNotUpdate As Boolean = False
    Private g_swFatalError As Boolean = False
    Private g_swLockItem As Boolean = False

    ''' <summary>
    ''' Default prompt text, used whenever no one-shot message is pending; NotUpdateMSG replaces it.
    ''' </summary>
    Private g_strNotUpdateMSG As String = ("「キャンセル」が選択されました。" & vbNewLine & "入力途中の内容は更新されませんが終了しますか？")

    ''' <summary>
    ''' One-shot override for the next prompt; it is cleared after use and after any close that
    ''' proceeds.
    ''' </summary>
    Private g_strNotUpdateMSG_Tmp As String = ""

    ''' <summary>
    ''' Control names, matched against Control.Name, whose events are not hooked; it is an empty
    ''' array rather than Nothing when none are given, so Array.IndexOf always has an array to
    ''' search.
    ''' </summary>
    Private g_tblOmitControlNm() As String = Nothing

    ' ********************************************************************************
    '   処理：    クラス初期化
    ' ********************************************************************************
    Friend Sub New(ByRef objOwner As Object, ByRef objOmitDoubleClick As clsOmitDoubleClick2, _
                   Optional ByVal tblOmitControlNm() As String = Nothing)

        g_objOwnerForm = objOwner
        g_cnsProgTitle = objOwner.Text
        g_objOmitDoubleClick = objOmitDoubleClick

        If Not tblOmitControlNm Is Nothing Then
            ' Cloning copies the array, so later changes to the caller's array do not alter the
            ' omit list.
            g_tblOmitControlNm = tblOmitControlNm.Clone
        Else
            ' An upper bound of -1 gives a zero-length array.
            ReDim g_tblOmitControlNm(-1)
        End If

        ' Hooking happens only here, so controls added to the form after construction are not
        ' watched.
        Call GP_ControlsAddHandler(objOwner)

        AddHandler DirectCast(objOwner, Form).FormClosing, New System.Windows.Forms.FormClosingEventHandler(AddressOf Form_FormClosing)

        g_swFatalError = False
        g_swNotUpdate = False

    End Sub

    ' ********************************************************************************
    '   処理：    関数
    ' ********************************************************************************
    Private Sub GP_ControlsAddHandler(ByVal objContainer As Object)

        Dim objControl As Control

        ' Only direct children are visited; nested controls are reached through the recursion for
        ' containers below.
        For Each objControl In objContainer.Controls

            ' The name test comes before the type test, so omitting a container skips its whole
            ' subtree; for example, omitting a Panel leaves every TextBox inside it unwatched.
            If Array.IndexOf(g_tblOmitControlNm, objControl.Name) < 0 Then

                ' MaskedTextBox and RichTextBox derive from TextBoxBase, not TextBox, so they fall
                ' through to their own branches below.
                If TypeOf objControl Is TextBox Then
                    AddHandler DirectCast(objControl, TextBox).TextChanged, New EventHandler(AddressOf Controls_ValueChanged)
                ElseIf TypeOf objControl Is ComboBox Then
                    With DirectCast(objControl, ComboBox)
                        ' Both events are hooked so that picking from the list and typing into an
                        ' editable combo each count as a change.
                        AddHandler .SelectedIndexChanged, New EventHandler(AddressOf Controls_ValueChanged)
                        AddHandler .TextChanged, New EventHandler(AddressOf Controls_ValueChanged)
                    End With
                ElseIf TypeOf objControl Is CheckBox Then
                    AddHandler DirectCast(objControl, CheckBox).CheckedChanged, New EventHandler(AddressOf Controls_ValueChanged)
                ElseIf TypeOf objControl Is RadioButton Then
                    AddHandler DirectCast(objControl, RadioButton).CheckedChanged, New EventHandler(AddressOf Controls_ValueChanged)
                ElseIf TypeOf objControl Is DataGridView Then
                    ' VB relaxed delegate conversion lets the EventArgs-typed handler accept
                    ' DataGridViewCellEventArgs.
                    AddHandler DirectCast(objControl, DataGridView).CellValueChanged, New DataGridViewCellEventHandler(AddressOf Controls_ValueChanged)
                ElseIf TypeOf objControl Is MaskedTextBox Then
                    AddHandler DirectCast(objControl, MaskedTextBox).TextChanged, New EventHandler(AddressOf Controls_ValueChanged)
                ElseIf TypeOf objControl Is RichTextBox Then
                    AddHandler DirectCast(objControl, RichTextBox).TextChanged, New EventHandler(AddressOf Controls_ValueChanged)
                ElseIf TypeOf objControl Is ListBox Then
                    AddHandler DirectCast(objControl, ListBox).SelectedIndexChanged, New EventHandler(AddressOf Controls_ValueChanged)
                ElseIf TypeOf objControl Is NumericUpDown Then
                    AddHandler DirectCast(objControl, NumericUpDown).ValueChanged, New EventHandler(AddressOf Controls_ValueChanged)
                ElseIf TypeOf objControl Is DateTimePicker Then
                    AddHandler DirectCast(objControl, DateTimePicker).ValueChanged, New EventHandler(AddressOf Controls_ValueChanged)

                ElseIf TypeOf objControl Is TabControl OrElse TypeOf objControl Is TabPage _
                    OrElse TypeOf objControl Is GroupBox OrElse TypeOf objControl Is Panel _
                    OrElse TypeOf objControl Is TableLayoutPanel OrElse TypeOf objControl Is FlowLayoutPanel _
                    OrElse TypeOf objControl Is SplitContainer OrElse TypeOf objControl Is UserControl Then
                    ' Containers have no value event of their own, so their children are hooked
                    ' recursively; any control type not listed is ignored.
                    Call GP_ControlsAddHandler(objControl)

                End If
            End If

        Next objControl

    End Sub

    ' ********************************************************************************
    '   処理：    イベントハンドラ
    ' ********************************************************************************
    Friend Sub Controls_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' The flag is only ever raised here, so once any change occurs it stays set until the
        ' NotUpdate setter clears it.
        If g_swNotUpdate = False Then
            g_swNotUpdate = True
        End If
    End Sub

    ' ********************************************************************************
    '   処理：    イベントハンドラ
    ' ********************************************************************************
    Friend Sub Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)

        ' This clears any cancel set by FormClosing handlers that ran earlier, so the close
        ' proceeds unless the user declines below.
        e.Cancel = False

        ' All three conditions must hold; for example, with FatalError True the form closes
        ' silently even after edits.
        If g_swNotUpdate AndAlso Not g_swLockItem AndAlso Not g_swFatalError Then
            Dim lngResult As Integer
            Dim strsMsg As String

            strsMsg = g_strNotUpdateMSG
            ' A non-zero Length converts to True, and the temporary text is cleared before the
            ' dialog, so it is shown at most once.
            If g_strNotUpdateMSG_Tmp.Length Then
                strsMsg = g_strNotUpdateMSG_Tmp
                g_strNotUpdateMSG_Tmp = String.Empty
            End If

            ' Yes is the default button, so pressing Enter confirms closing without saving.
            lngResult = MessageBox2.DialogShow(g_objOwnerForm, strsMsg, g_cnsProgTitle, _
                                               MessageBoxButtons.YesNo, MessageBoxIcon.Information, _
                                               MessageBoxDefaultButton.Button1)

            ' Any result other than Yes keeps the form open.
            If lngResult <> DialogResult.Yes Then
                ' clsOmitDoubleClick2's own FormClosing handler has set its Closing flag; that
                ' object exists before this constructor runs, so on the same form its handler runs
                ' first. Resetting the flag lets CheckDoubleClick accept clicks again after the
                ' cancelled close.
                g_objOmitDoubleClick.Closing = False
                e.Cancel = True
                Return
            End If
        End If

        ' Reached whenever the close proceeds, including when no prompt was needed, so a stale
        ' one-shot message cannot surface later.
        g_strNotUpdateMSG_Tmp = String.Empty
    End Sub

    ' ********************************************************************************
    '   処理：    プロパティ
    ' ********************************************************************************
    Friend Property NotUpdate() As Boolean
        Get
            Return g_swNotUpdate
        End Get
        Set(ByVal Value As Boolean)
            ' Setting False clears the pending-change state; setting True forces the prompt on the
            ' next close.
            g_swNotUpdate = Value
        End Set
    End Property

    Friend Property FatalError() As Boolean
        Get
            Return g_swFatalError
        End Get
        Set(ByVal Value As Boolean)
            g_swFatalError = Value
        End Set
    End Property

    Friend WriteOnly Property LockItem() As Boolean
        Set(ByVal Value As Boolean)
            ' While True, closing with pending changes is not prompted.
            g_swLockItem = Value
        End Set
    End Property

    Friend WriteOnly Property NotUpdateMSG() As String
        Set(ByVal value As String)
            ' This replaces the default text for every later prompt.
            g_strNotUpdateMSG = value
        End Set
    End Property

    Friend WriteOnly Property NotUpdateMSG_Tmp() As String
        Set(ByVal value As String)
            ' Used only for the next prompt, then cleared.
            g_strNotUpdateMSG_Tmp = value
        End Set
    End Property
End Class
