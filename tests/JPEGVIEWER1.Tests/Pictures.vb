Imports System.Drawing.Imaging
Imports System.IO

''' <summary>
''' Pictures made for the tests: random pixels, so that each file is over the 10000 bytes below
''' which the program skips files in folders.
''' </summary>
Friend Module Pictures

    Private ReadOnly g_rndPixel As New Random(7)

    ''' <summary>A new empty folder.</summary>
    Friend Function NewFolder() As String
        Dim strFolder As String = Path.Combine(Path.GetTempPath(), "jpegviewer-tests", Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(strFolder)
        Return strFolder
    End Function

    Private Declare Function setfsuid Lib "libc" (ByVal uid As Integer) As Integer

    ''' <summary>
    ''' Runs the action in this thread with the file rights of the user nobody, so that a folder
    ''' denied to all stays denied when the tests run as root.
    ''' </summary>
    Friend Sub AsNobody(ByVal act As Action)
        Dim intFsuid As Integer = setfsuid(65534)
        Try
            act()
        Finally
            setfsuid(intFsuid)
        End Try
    End Sub

    ''' <summary>Writes a picture in the format that its extension names and returns its path.</summary>
    Friend Function Make(ByVal folder As String, ByVal name As String, Optional ByVal width As Integer = 160, Optional ByVal height As Integer = 120) As String
        Dim strPath As String = Path.Combine(folder, name)
        Directory.CreateDirectory(Path.GetDirectoryName(strPath))
        Using bmpPicture As New Bitmap(width, height)
            For x As Integer = 0 To width - 1
                For y As Integer = 0 To height - 1
                    bmpPicture.SetPixel(x, y, Color.FromArgb(g_rndPixel.Next(256), g_rndPixel.Next(256), g_rndPixel.Next(256)))
                Next
            Next
            Dim fmtPicture As ImageFormat
            Select Case Path.GetExtension(name).ToLower()
                Case ".png" : fmtPicture = ImageFormat.Png
                Case ".bmp" : fmtPicture = ImageFormat.Bmp
                Case ".gif" : fmtPicture = ImageFormat.Gif
                Case ".tif", ".tiff" : fmtPicture = ImageFormat.Tiff
                Case Else : fmtPicture = ImageFormat.Jpeg
            End Select
            bmpPicture.Save(strPath, fmtPicture)
        End Using
        Return strPath
    End Function

End Module
