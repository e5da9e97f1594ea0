' Shared helpers for an image viewer. One filters files by a case-insensitive extension check, one
' joins messages with CRLF between them, and one scales a form to the screen DPI.
Option Explicit On

Imports VB = Microsoft.VisualBasic

Module modJPEG_VIEWER1
    Friend g_tblLibraryTag() As Integer

    Friend Const g_cnsTitle As String = "シンプルJPEGビューワ"          'このプログラムのタイトル

    Friend MessageBox2 As New clsMessageBox2R
    '
    ' 概要　：  拡張子の確認
    '
    ' 戻り値：  True  ⇒ 対応拡張子  False ⇒　非対応拡張子
    '
    Friend Function FP_CheckExtension( _
                                      ByVal strFileName As String _
                                      ) As Boolean
        Dim strExtension As String

        ' GetExtension keeps the dot and ToUpper makes the match case-insensitive, so "photo.Jpg"
        ' becomes ".JPG" and passes, while a name without an extension gives an empty string and
        ' falls to Case Else.
        strExtension = System.IO.Path.GetExtension(strFileName).ToUpper()

        Select Case strExtension
            Case ".JPEG", ".JPG", ".BMP", ".PNG", ".TIF", ".TIFF", ".JFIF", ".GIF"
                FP_CheckExtension = True
            Case Else
                FP_CheckExtension = False
        End Select
    End Function
    '
    ' 概要　：  メッセージの追加
    '
    Friend Sub GP_AppendMessage( _
                            ByRef strMSG As String, _
                            ByRef strADDMSG As String _
                            )
        ' The separator goes only between entries, so appending "B" to "A" gives "A", CRLF, "B",
        ' and the first message gets no leading line break.
        If strMSG.Length <> 0 Then strMSG = strMSG & vbCrLf

        strMSG = strMSG & strADDMSG
    End Sub
    '
    ' 概要　：  Windows の DPI 設定に合わせてフォームと各コントロールのサイズを調整
    '
    Friend Sub GP_AdjustFormSizeByDpi3( _
                                       ByVal frmTarget As Form _
                                       )
        Dim sngScale As Single

        ' The dialogs are laid out at 96 dpi, so the screen's DPI over 96 is the factor.
        Using objGraphics As Graphics = frmTarget.CreateGraphics()
            ' At 144 dpi the factor is 1.5, so a control 200 pixels wide becomes 300.
            sngScale = objGraphics.DpiX / 96.0F
        End Using

        ' Form.Scale also resizes and moves the child controls, and at exactly 96 dpi nothing
        ' changes.
        If sngScale <> 1.0F Then frmTarget.Scale(New SizeF(sngScale, sngScale))
    End Sub
End Module
