''' <summary>
''' Form that repaints itself synchronously as soon as it is first displayed.
''' </summary>
Friend Class frmSYORITYU

    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        '再描画する
        Me.Refresh()
    End Sub
End Class
