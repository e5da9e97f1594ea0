Imports System.IO
Imports JPEG_VIEWER1

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' One test for each job of the program, driving the main form as a user would.
''' </summary>
Public Class JobTests

    <Fact>
    Public Sub Job01_StartRestoresTheSavedChoicesAndBuildsTheMenu()
        Using objViewer As New Viewer(Sub(s)
                                          s.FormSize = New Size(420, 360)
                                          s.FormPosition = New Point(60, 70)
                                          s.Shuffle = True
                                          s.Interval = 20000
                                          s.ShowToolTip = False
                                      End Sub)
            With objViewer
                Assert.Equal(New Size(420, 360), .Form.ClientSize)
                Assert.Equal(New Point(60, 70), .Form.Location)
                Assert.Equal(20000, .Form.Timer1.Interval)
                Assert.Equal(33, .Form.ContextMenuStrip1.Items.Count)
                Assert.True(.Item(3001).Checked)
                Assert.False(.Item(3000).Checked)
                Assert.False(.Item(6010).Checked)
                Assert.True(.Item(20).Checked)
                Assert.Same(.Form.ContextMenuStrip1, .Form.NotifyIcon1.ContextMenuStrip)
                Assert.NotNull(.Form.Icon)
            End With
        End Using
    End Sub

    ''' <summary>The program's own path, which Form_Shown passes first, as the command line has it.</summary>
    Private Shared ReadOnly ProgramPath As String = GetType(frmJPEG_VIEWER1).Assembly.Location

    ''' <summary>Pictures f1.jpg, f2.jpg, … named on the command line, in that order.</summary>
    Private Shared Sub Named(ByVal objViewer As Viewer, ByVal count As Integer)
        Dim strFolder As String = NewFolder()
        Dim lstPath As New List(Of String) From {ProgramPath}
        For ix As Integer = 1 To count
            lstPath.Add(Make(strFolder, "f" & ix & ".jpg"))
        Next
        objViewer.Call("GP_GetDragFiles", lstPath.ToArray(), False, Nothing)
    End Sub

    <Fact>
    Public Sub Job02_NamedFilesAndFoldersStartTheShowAtTheFirstPicture()
        Dim strFolder As String = NewFolder()
        Make(strFolder, Path.Combine("sub", "b1.bmp"))
        For Each strName As String In {"a1.jpeg", "a2.png", "a3.gif", "a4.tiff"}
            Make(strFolder, strName)
        Next
        Make(strFolder, "small.jpg", 4, 4)
        File.WriteAllText(Path.Combine(strFolder, "note.txt"), New String("x"c, 20000))
        Dim strSmallNamed As String = Make(NewFolder(), "c.jfif", 4, 4)
        Using objViewer As New Viewer()
            With objViewer
                .Call("GP_GetDragFiles", New String() {ProgramPath, strFolder, strSmallNamed, "/no/such/picture.jpg"}, False, Nothing)
                Assert.Equal(6, .Count)
                Assert.Equal("b1.bmp", .Shown)
                Assert.True(.Form.Timer1.Enabled)
                Assert.Empty(.Messages)

                Dim strNothing As String = NewFolder()
                Make(strNothing, "tiny.png", 4, 4)
                .Call("GP_GetDragFiles", New String() {ProgramPath, strNothing}, False, Nothing)
                Assert.Equal({"有効な画像ファイルが選択されていません。"}, .Messages)
                Assert.Equal(0, .Count)
                Assert.False(.Form.Timer1.Enabled)
            End With
        End Using
    End Sub

    <Fact>
    Public Sub Job03_DropsStartAppendReplaceOrAreIgnored()
        Dim strA As String = NewFolder(), strB As String = NewFolder(), strC As String = NewFolder()
        Make(strA, "a.jpg") : Make(strB, "b.png") : Make(strB, "b2.png") : Make(strC, "c.bmp")
        Using objViewer As New Viewer()
            With objViewer
                .Drop(NewFolder())
                Assert.Equal({"有効な画像ファイルが選択されていません。"}, .Messages)
                .Drop(strA)
                Assert.Equal(1, .Count)
                .Answer(DialogResult.Yes)
                .Drop(strB)
                Assert.Equal(3, .Count)
                .Answer(DialogResult.No)
                .Drop(strC)
                Assert.Equal(1, .Count)
                Assert.Equal("c.bmp", .Shown)
                .Answer(DialogResult.Cancel)
                .Drop(strA)
                Assert.Equal("c.bmp", .Shown)
                Assert.Equal(4, .Messages.Count)
                Assert.StartsWith("ドラッグした画像リストは既存の画像リストに追加しますか？", .Messages(3))
            End With
        End Using
    End Sub

    <Fact>
    Public Sub Job04_SteppingByMenuKeysAndClicksWrapsAtTheEnd()
        Using objViewer As New Viewer()
            With objViewer
                Named(objViewer, 3)
                Assert.Equal("f1.jpg", .Shown)
                Assert.StartsWith(" ( 1 / 3 ) f1.jpg" & vbCrLf & "[ＳＥＱモード]", .ToolTip)
                .Menu(1000)
                Assert.Equal("f2.jpg", .Shown)
                Dim lstShown As New List(Of String)
                For Each keyNext As Keys In {Keys.Enter, Keys.Right, Keys.Down, Keys.PageDown, Keys.NumPad2, Keys.NumPad6}
                    .Key(keyNext)
                    lstShown.Add(.Shown)
                Next
                Assert.Equal({"f3.jpg", "f1.jpg", "f2.jpg", "f3.jpg", "f1.jpg", "f2.jpg"}, lstShown)
                lstShown.Clear()
                For Each keyBack As Keys In {Keys.Left, Keys.Up, Keys.PageDown, Keys.PageUp, Keys.NumPad6, Keys.NumPad4, Keys.NumPad6, Keys.NumPad8, Keys.Enter Or Keys.Shift}
                    .Key(keyBack)
                    lstShown.Add(.Shown)
                Next
                Assert.Equal({"f1.jpg", "f1.jpg", "f2.jpg", "f1.jpg", "f2.jpg", "f1.jpg", "f2.jpg", "f1.jpg", "f1.jpg"}, lstShown)
                .ClickPicture()
                Assert.Equal("f2.jpg", .Shown)
                .Menu(1000)
                .Menu(1001)
                Assert.Equal("f2.jpg", .Shown)
                .Menu(1002)
                Assert.Equal("f1.jpg", .Shown)
                Assert.StartsWith(" ( 1 / 3 ) f1.jpg", .ToolTip)
            End With
        End Using
    End Sub

    <Fact>
    Public Sub Job05_TheTimerStopsResumesAndItsIntervalsStartTheShow()
        Using objViewer As New Viewer()
            With objViewer
                Named(objViewer, 3)
                Assert.True(.Form.Timer1.Enabled)
                .Menu(2001)
                Assert.False(.Form.Timer1.Enabled)
                Assert.True(.Item(2001).Checked)
                .Menu(2000)
                Assert.True(.Form.Timer1.Enabled)
                .Menu(2001)
                .Menu(1)
                Assert.Equal(1000, .Form.Timer1.Interval)
                Assert.True(.Form.Timer1.Enabled)
                Assert.True(.Item(1).Checked)
                Viewer.Pump(Function() .Shown = "f3.jpg", 5)
            End With
        End Using
    End Sub

    <Fact>
    Public Sub Job07_OpacityFollowsTheMenu()
        Using objViewer As New Viewer()
            With objViewer
                .Menu(150)
                Assert.Equal(0.5, .Form.Opacity, 2)
                Assert.True(.Item(150).Checked)
                Assert.False(.Item(200).Checked)
            End With
        End Using
    End Sub

    <Fact>
    Public Sub Job08_ShuffleAndSequentialResumingFromThePictureShown()
        Using objViewer As New Viewer()
            With objViewer
                Named(objViewer, 6)
                .Menu(3001)
                Assert.Contains("[シャッフルモード]", .ToolTip)
                Assert.False(.Item(1002).Available)
                Dim lstAll As New List(Of String)
                For ix As Integer = 1 To 6
                    lstAll.Add(.Shown)
                    .Menu(1000)
                Next
                lstAll.Sort()
                Assert.Equal({"f1.jpg", "f2.jpg", "f3.jpg", "f4.jpg", "f5.jpg", "f6.jpg"}, lstAll)
                Dim intShuffled As Integer = CInt(.Shown.Substring(1, 1))
                .Menu(3000)
                Assert.Equal("f" & (intShuffled Mod 6 + 1) & ".jpg", .Shown)
                Assert.Contains("[ＳＥＱモード]", .ToolTip)
                .Menu(1000)
                Assert.Equal("f" & ((intShuffled + 1) Mod 6 + 1) & ".jpg", .Shown)
            End With
        End Using
    End Sub

End Class
