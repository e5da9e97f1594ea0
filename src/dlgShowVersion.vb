''' <summary>
''' Modeless dialog that shows the program's title, version, copyright and description from the
''' assembly. It closes with its button or Esc.
''' </summary>
Friend Class dlgShowVersion
    '===============================================================
    ' form procedure 
    '===============================================================
    Friend Sub New()
        MyBase.New()

        InitializeComponent()

        If Not Me.DesignMode Then
            '' Adjust Form size by Windows DPI setting
            GP_AdjustFormSizeByDpi3(Me)
        End If
    End Sub

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        With My.Application.Info
            Me.Text = .Title & " のバージョン情報"
            Me.LBL_TITLE.Text = .Title
            Me.LBL_VERSION.Text = "バージョン " & .Version.ToString
            Me.LBL_COPYRIGHT.Text = .Copyright
            Me.LBL_DESCRIPTION.Text = .Description
        End With
    End Sub

    ''' <summary>
    ''' The button is also the form's CancelButton, so Esc closes the dialog too.
    ''' </summary>
    Private Sub BTN_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_OK.Click
        Me.Close()
    End Sub
End Class
