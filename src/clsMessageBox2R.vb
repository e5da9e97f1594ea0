''' <summary>
''' Shows every message of the program, owned by the given form (or by none when the owner is
''' Nothing), and returns the user's answer.
''' </summary>
Class clsMessageBox2R

    ' ********************************************************************************
    '   処理：    メッセージ表示
    ' ********************************************************************************
    Friend Function DialogShow(ByVal objOwner As Object, ByVal strText As String, ByVal strCaption As String, _
                               ByVal mbbButtons As MessageBoxButtons, ByVal mbiIcon As MessageBoxIcon, _
                               ByVal mbdDefaultButton As MessageBoxDefaultButton) As DialogResult

        Return MessageBox.Show(TryCast(objOwner, IWin32Window), strText, strCaption, mbbButtons, mbiIcon, mbdDefaultButton)

    End Function

End Class
