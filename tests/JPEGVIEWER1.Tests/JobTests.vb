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
                                          s.Opacity = 0.8
                                      End Sub)
            With objViewer
                Assert.Equal(New Size(420, 360), .Form.ClientSize)
                Assert.Equal(New Point(60, 70), .Form.Location)
                Assert.Equal(20000, .Form.Timer1.Interval)
                ' The menu is expected to hold exactly 33 entries, so adding or removing any item
                ' makes this assertion fail.
                Assert.Equal(33, .Form.ContextMenuStrip1.Items.Count)
                ' Job08 uses item 3001 to switch shuffle on and 3000 to switch it back, so a saved
                ' Shuffle of True should leave the first checked and the second not.
                Assert.True(.Item(3001).Checked)
                Assert.False(.Item(3000).Checked)
                ' With ShowToolTip saved as False, item 6010 starts unchecked; Job10 shows that
                ' 6010 is the item that toggles the picture's tooltip on and off.
                Assert.False(.Item(6010).Checked)
                ' The saved interval of 20000 and opacity of 0.8 are expected to check items 20
                ' and 180; Job16 picks item 20 and then reads back 20000 as the saved interval.
                Assert.True(.Item(20).Checked)
                Assert.True(.Item(180).Checked)
                ' Assert.Same requires the tray icon to share the window's own menu object, so one
                ' set of checked items serves both places.
                Assert.Same(.Form.ContextMenuStrip1, .Form.NotifyIcon1.ContextMenuStrip)
                Assert.NotNull(.Form.Icon)
            End With
        End Using
    End Sub

    ''' <summary>The program's own path.</summary>
    Private Shared ReadOnly ProgramPath As String = GetType(frmJPEG_VIEWER1).Assembly.Location

    ''' <summary>Pictures f1.jpg, f2.jpg, … named on the command line, in that order.</summary>
    Private Shared Sub Named(ByVal objViewer As Viewer, ByVal count As Integer)
        ' All the pictures go into one new folder and reach the program as a file list through
        ' GP_GetDragFiles, the same entry point Job02 feeds folders and missing paths into.
        Dim strFolder As String = NewFolder()
        Dim lstPath As New List(Of String)
        For ix As Integer = 1 To count
            lstPath.Add(Make(strFolder, "f" & ix & ".jpg"))
        Next
        objViewer.Call("GP_GetDragFiles", lstPath.ToArray(), False, Nothing)
    End Sub

    ''' <summary>
    ''' Mixes a folder, a named file and a missing path in one call, then covers a folder that
    ''' yields nothing and a folder whose listing is denied.
    ''' </summary>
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
                ' The folder is scanned down into its subfolder, the 4 by 4 c.jfif is named
                ' directly, and the missing path is skipped without any message.
                .Call("GP_GetDragFiles", New String() {strFolder, strSmallNamed, "/no/such/picture.jpg"}, False, Nothing)
                ' Six pictures come from b1.bmp, a1.jpeg, a2.png, a3.gif and a4.tiff in the
                ' folder, plus c.jfif; note.txt is not a picture, and the 4 by 4 small.jpg found
                ' inside the folder is left out even though the same size counts when named.
                Assert.Equal(6, .Count)
                ' The picture from the subfolder "sub" is expected to be shown first, ahead of the
                ' files beside it.
                Assert.Equal("b1.bmp", .Shown)
                Assert.True(.Form.Timer1.Enabled)
                Assert.Empty(.Messages)

                ' A folder whose only file is a 4 by 4 picture yields nothing, so the warning
                ' appears, the list is emptied and the timer stops.
                Dim strNothing As String = NewFolder()
                Make(strNothing, "tiny.png", 4, 4)
                .Call("GP_GetDragFiles", New String() {strNothing}, False, Nothing)
                Assert.Equal({"有効な画像ファイルが選択されていません。"}, .Messages)
                Assert.Equal(0, .Count)
                Assert.False(.Form.Timer1.Enabled)

                ' A folder whose listing is denied is passed over: its siblings are still scanned,
                ' and named alone it gives the warning.
                Dim strParent As String = NewFolder()
                For Each strSub As String In {"s1", "s2", "s3"}
                    Make(strParent, Path.Combine(strSub, "p.jpg"))
                Next
                Dim strDenied As String = Directory.GetDirectories(strParent)(0)
                ' chmod 000 removes every permission from the first of the three subfolders, so
                ' the scan cannot list it.
                Process.Start("chmod", "000 """ & strDenied & """").WaitForExit()
                AsNobody(Sub() .Call("GP_GetDragFiles", New String() {strParent}, False, Nothing))
                ' Only two of the three p.jpg files are counted, because the denied subfolder is
                ' passed over while its two siblings are still read.
                Assert.Equal(2, .Count)
                AsNobody(Sub() .Call("GP_GetDragFiles", New String() {strDenied}, False, Nothing))
                ' The second message is the same no-valid-picture warning, added after the first
                ' one.
                Assert.Equal(2, .Messages.Count)
                Assert.Equal(0, .Count)
                ' The scans, including the one that failed, must leave no frmSYORITYU form open.
                Assert.Empty(Application.OpenForms.OfType(Of frmSYORITYU)())
            End With
        End Using
    End Sub

    ''' <summary>
    ''' Covers a drop of an empty folder, a first drop onto an empty list, and each of the three
    ''' replies to the append question.
    ''' </summary>
    <Fact>
    Public Sub Job03_DropsStartAppendReplaceOrAreIgnored()
        Dim strA As String = NewFolder(), strB As String = NewFolder(), strC As String = NewFolder()
        Make(strA, "a.jpg") : Make(strB, "b.png") : Make(strB, "b2.png") : Make(strC, "c.bmp")
        Using objViewer As New Viewer()
            With objViewer
                ' An empty folder gives only the warning and leaves the list empty.
                .Drop(NewFolder())
                Assert.Equal({"有効な画像ファイルが選択されていません。"}, .Messages)
                ' A drop onto an empty list asks nothing; the final count of 4 messages is the
                ' warning plus three append questions, one for each later drop.
                .Drop(strA)
                Assert.Equal(1, .Count)
                ' Yes appends folder b's two pictures to the one already held, so 1 + 2 = 3.
                .Answer(DialogResult.Yes)
                .Drop(strB)
                Assert.Equal(3, .Count)
                ' No replaces the list, so the count drops to the single c.bmp, which is then
                ' shown.
                .Answer(DialogResult.No)
                .Drop(strC)
                Assert.Equal(1, .Count)
                Assert.Equal("c.bmp", .Shown)
                ' Cancel leaves both the list and the shown picture as they were.
                .Answer(DialogResult.Cancel)
                .Drop(strA)
                Assert.Equal("c.bmp", .Shown)
                Assert.Equal(4, .Messages.Count)
                ' Messages(3) is the question asked for the cancelled drop.
                Assert.StartsWith("ドラッグした画像リストは既存の画像リストに追加しますか？", .Messages(3))
            End With
        End Using
    End Sub

    ''' <summary>
    ''' Uses three pictures to check stepping by menu item, by forward and backward keys and by a
    ''' click on the picture.
    ''' </summary>
    <Fact>
    Public Sub Job04_SteppingByMenuKeysAndClicksWrapsAtTheEnd()
        Using objViewer As New Viewer()
            With objViewer
                Named(objViewer, 3)
                Assert.Equal("f1.jpg", .Shown)
                ' The tooltip holds the position, the count and the name, then a line break and
                ' the mode tag.
                Assert.StartsWith(" ( 1 / 3 ) f1.jpg" & vbCrLf & "[ＳＥＱモード]", .ToolTip)
                .Menu(1000)
                Assert.Equal("f2.jpg", .Shown)
                Dim lstShown As New List(Of String)
                ' Starting from f2, each of these six keys moves one picture forward, and the
                ' second key wraps from f3 back to f1.
                For Each keyNext As Keys In {Keys.Enter, Keys.Right, Keys.Down, Keys.PageDown, Keys.NumPad2, Keys.NumPad6}
                    .Key(keyNext)
                    lstShown.Add(.Shown)
                Next
                Assert.Equal({"f3.jpg", "f1.jpg", "f2.jpg", "f3.jpg", "f1.jpg", "f2.jpg"}, lstShown)
                lstShown.Clear()
                ' Left takes f2 to f1 and Up then leaves f1 in place, so stepping back from the
                ' first picture does not wrap; in this run PageDown moves forward, and Shift with
                ' Enter also leaves f1 in place.
                For Each keyBack As Keys In {Keys.Left, Keys.Up, Keys.PageDown, Keys.PageUp, Keys.NumPad6, Keys.NumPad4, Keys.NumPad6, Keys.NumPad8, Keys.Enter Or Keys.Shift}
                    .Key(keyBack)
                    lstShown.Add(.Shown)
                Next
                Assert.Equal({"f1.jpg", "f1.jpg", "f2.jpg", "f1.jpg", "f2.jpg", "f1.jpg", "f2.jpg", "f1.jpg", "f1.jpg"}, lstShown)
                ' A click on the picture moves one step forward.
                .ClickPicture()
                Assert.Equal("f2.jpg", .Shown)
                ' Item 1000 goes to f3 and item 1001 returns to f2, so 1001 steps back one
                ' picture.
                .Menu(1000)
                .Menu(1001)
                Assert.Equal("f2.jpg", .Shown)
                ' Item 1002 lands on f1, and the tooltip returns to position 1 of 3.
                .Menu(1002)
                Assert.Equal("f1.jpg", .Shown)
                Assert.StartsWith(" ( 1 / 3 ) f1.jpg", .ToolTip)
            End With
        End Using
    End Sub

    ''' <summary>
    ''' Stops the timer, resumes it, and checks that choosing an interval while stopped starts the
    ''' show again.
    ''' </summary>
    <Fact>
    Public Sub Job05_TheTimerStopsResumesAndItsIntervalsStartTheShow()
        Using objViewer As New Viewer()
            With objViewer
                Named(objViewer, 3)
                Assert.True(.Form.Timer1.Enabled)
                ' Item 2001 stops the timer and carries the check mark; item 2000 restarts it.
                .Menu(2001)
                Assert.False(.Form.Timer1.Enabled)
                Assert.True(.Item(2001).Checked)
                .Menu(2000)
                Assert.True(.Form.Timer1.Enabled)
                .Menu(2001)
                ' Choosing interval item 1 while stopped sets 1000 ms, restarts the timer and
                ' checks the item; two ticks then carry the show from f1 to f3, polled with a
                ' limit of 5.
                .Menu(1)
                Assert.Equal(1000, .Form.Timer1.Interval)
                Assert.True(.Form.Timer1.Enabled)
                Assert.True(.Item(1).Checked)
                Viewer.Pump(Function() .Shown = "f3.jpg", 5)
            End With
        End Using
    End Sub

    ''' <summary>
    ''' Item 150 sets the opacity to 0.5, compared to two decimal places, and removes the check mark
    ''' from item 200.
    ''' </summary>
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

    ''' <summary>
    ''' Checks that shuffle visits every picture once, and that switching back to sequential order
    ''' resumes after the picture currently shown.
    ''' </summary>
    <Fact>
    Public Sub Job08_ShuffleAndSequentialResumingFromThePictureShown()
        Using objViewer As New Viewer()
            With objViewer
                Named(objViewer, 6)
                .Menu(3001)
                Assert.Contains("[シャッフルモード]", .ToolTip)
                ' The item 1002 that returned to f1 in Job04 is hidden while shuffle is on.
                Assert.False(.Item(1002).Available)
                ' Six steps over six pictures, sorted afterwards, must give exactly f1 to f6, so
                ' one round of shuffle repeats no picture and skips none.
                Dim lstAll As New List(Of String)
                For ix As Integer = 1 To 6
                    lstAll.Add(.Shown)
                    .Menu(1000)
                Next
                lstAll.Sort()
                Assert.Equal({"f1.jpg", "f2.jpg", "f3.jpg", "f4.jpg", "f5.jpg", "f6.jpg"}, lstAll)
                ' The character at index 1 of "fN.jpg" is the picture's number; reading one
                ' character works here only because the names go no higher than f6.
                Dim intShuffled As Integer = CInt(.Shown.Substring(1, 1))
                ' Sequential order resumes with the picture after the last one shuffled, wrapping
                ' at the end: with f4 shown, 4 Mod 6 + 1 gives f5, and with f6 shown, 6 Mod 6 + 1
                ' gives f1.
                .Menu(3000)
                Assert.Equal("f" & (intShuffled Mod 6 + 1) & ".jpg", .Shown)
                Assert.Contains("[ＳＥＱモード]", .ToolTip)
                ' The next step goes on from there, so from f4 the formula (4 + 1) Mod 6 + 1 gives
                ' 6, which is f6.
                .Menu(1000)
                Assert.Equal("f" & ((intShuffled + 1) Mod 6 + 1) & ".jpg", .Shown)
            End With
        End Using
    End Sub

    ''' <summary>
    ''' Opens the interval dialog twice: once to check the no-change warning and accept 45, once to
    ''' check that Esc after a change asks before closing.
    ''' </summary>
    <Fact>
    Public Sub Job06_AnyIntervalDialogWarnsOnNoChangeAndAsksOnEscAfterAChange()
        Using objViewer As New Viewer()
            With objViewer
                Named(objViewer, 2)
                ' The first OK with nothing changed only warns and leaves the dialog open, which
                ' is why the second OK, after the value is set to 45, can still be clicked.
                .Answer(Sub(f)
                            With CType(f, dlgSetInterval)
                                .BTN_OK.PerformClick()
                                .NUD_INTERVAL.Value = 45
                                .BTN_OK.PerformClick()
                            End With
                        End Sub)
                .Answer(DialogResult.OK)
                .Menu(99)
                Assert.Equal({"どの項目も入力／変更が行なわれていません。"}, .Messages)
                ' The 45 entered in the dialog reaches the timer as 45000 ms, and item 99 becomes
                ' the checked interval.
                Assert.Equal(45000, .Form.Timer1.Interval)
                Assert.True(.Item(99).Checked)

                Dim blnStayed As Boolean
                ' The value is changed to 30; the first Esc is answered No and the dialog stays
                ' visible, which blnStayed records; the second Esc is answered Yes and the dialog
                ' closes.
                .Answer(Sub(f)
                            CType(f, dlgSetInterval).NUD_INTERVAL.Value = 30
                            Viewer.Escape(f)
                            blnStayed = f.Visible
                            Viewer.Escape(f)
                        End Sub)
                ' Mono asks twice for one Esc that is answered No: once as the button's
                ' DialogResult closes the form, once as its Click handler closes it.
                .Answer(DialogResult.No, DialogResult.No, DialogResult.Yes)
                .Menu(99)
                Assert.True(blnStayed)
                ' The four messages are the earlier warning plus three cancel questions, two for
                ' the first Esc and one for the second.
                Assert.Equal(4, .Messages.Count)
                Assert.All(.Messages.Skip(1), Sub(m) Assert.StartsWith("「キャンセル」が選択されました。", m))
                ' The cancelled 30 is thrown away, and the interval stays at 45000.
                Assert.Equal(45000, .Form.Timer1.Interval)
            End With
        End Using
    End Sub

    ''' <summary>
    ''' Checks the borderless window mode: the window takes the picture's shape around a fixed
    ''' centre, counts fade-ins, and can be dragged by the picture.
    ''' </summary>
    <Fact>
    Public Sub Job09_TheSimpleWindowTakesEachPicturesShapeAroundItsCentreAndMovesWithIt()
        Dim strFolder As String = NewFolder()
        Using objViewer As New Viewer()
            With objViewer
                ' The three pictures are wide (300 by 240), tall (240 by 300) and large (1200 by
                ' 600).
                .Call("GP_GetDragFiles", New String() {Make(strFolder, "wide.jpg", 300, 240), Make(strFolder, "tall.jpg", 240, 300), Make(strFolder, "big.jpg", 1200, 600)}, False, Nothing)
                .Menu(4001)
                Assert.Equal(FormBorderStyle.None, .Form.FormBorderStyle)
                ' The window manager, mapping the window again, may first report its former size.
                Viewer.Pump(Function() .Form.Size = New Size(300, 240), 5)
                Viewer.Pump(AddressOf .ScreenShowsPicture, 5)
                ' The centre is the location plus half of 300 by 240.
                Dim ptCentre As Point = .Form.Location + New Size(150, 120)
                Dim intFadein As Integer = CInt(.Field("g_intCntFadein"))
                ' The tall picture gives a window of 240 by 300, and adding half of that size to
                ' the new location lands on the same centre; the change also raises g_intCntFadein
                ' by one.
                .Menu(1000)
                Assert.Equal(New Size(240, 300), .Form.Size)
                Assert.Equal(ptCentre, .Form.Location + New Size(120, 150))
                Viewer.Pump(AddressOf .ScreenShowsPicture, 5)
                Assert.Equal(intFadein + 1, CInt(.Field("g_intCntFadein")))
                ' After item 7000, the 1200 by 600 picture is shown in a 600 by 300 window,
                ' keeping its 2:1 shape and the same centre, while the fade-in count stays where
                ' it was.
                .Menu(7000)
                .Menu(1000)
                Assert.Equal(New Size(600, 300), .Form.Size)
                Assert.Equal(ptCentre, .Form.Location + New Size(300, 150))
                Assert.Equal(intFadein + 1, CInt(.Field("g_intCntFadein")))

                Dim picShown As PictureBox = CType(.Field("g_currPictureBox"), PictureBox)
                Dim ptBefore As Point = .Form.Location
                ' A left-button press at (10, 10) and a move to (40, 30) on the picture move the
                ' window by the difference, (30, 20).
                Viewer.Raise(picShown, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0))
                Viewer.Raise(picShown, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 40, 30, 0))
                Assert.Equal(ptBefore + New Size(30, 20), .Form.Location)

                ' Item 4000 brings the sizable border back, and the client area is then expected
                ' to settle at 600 by 600.
                .Menu(4000)
                Assert.Equal(FormBorderStyle.Sizable, .Form.FormBorderStyle)
                Viewer.Pump(Function() .Form.ClientSize = New Size(600, 600), 5)
            End With
        End Using
    End Sub

    ''' <summary>
    ''' Checks that item 5000 keeps the window on top and that item 6010 switches the picture's
    ''' tooltip off and back on.
    ''' </summary>
    <Fact>
    Public Sub Job10_AlwaysOnTopAndTheToolTipFollowTheMenu()
        Using objViewer As New Viewer()
            With objViewer
                Named(objViewer, 1)
                .Menu(5000)
                Assert.True(.Form.TopMost)
                Assert.True(.Item(5000).Checked)
                Dim picShown As PictureBox = CType(.Field("g_currPictureBox"), PictureBox)
                ' The tooltip attached to the shown picture box matches the text shown in the
                ' tooltip; item 6010 empties it and a second 6010 restores it.
                Assert.Equal(.ToolTip, .Form.ToolTip1.GetToolTip(picShown))
                .Menu(6010)
                Assert.Equal("", .Form.ToolTip1.GetToolTip(picShown))
                .Menu(6010)
                Assert.Equal(.ToolTip, .Form.ToolTip1.GetToolTip(picShown))
            End With
        End Using
    End Sub

    ''' <summary>
    ''' Minimises the window to the taskbar and restores it, then does the same through the tray
    ''' icon.
    ''' </summary>
    <Fact>
    Public Sub Job11_MinimiseAndRestoreWithAndWithoutTheTray()
        Using objViewer As New Viewer()
            With objViewer
                Named(objViewer, 2)
                ' Item 9996 minimises the window, its text changes to the restore wording, and the
                ' timer stays stopped while the window is minimised.
                .Menu(9996)
                Viewer.Pump(Function() .Item(9996).Text = "最小化から復帰")
                Assert.Equal(FormWindowState.Minimized, .Form.WindowState)
                Assert.False(.Form.Timer1.Enabled)
                ' Activating the window restores the item's text and restarts the timer.
                .ActivateByWindowManager()
                Viewer.Pump(Function() .Item(9996).Text = "最小化")
                Assert.True(.Form.Timer1.Enabled)

                ' After item 6000, minimising hides the window and shows the tray icon; a
                ' left-button release on the icon brings the window back in Normal state and hides
                ' the icon again.
                .Menu(6000)
                .Menu(9996)
                Viewer.Pump(Function() Not .Form.Visible)
                Assert.True(.Form.NotifyIcon1.Visible)
                Viewer.Raise(.Form.NotifyIcon1, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                Viewer.Pump(Function() .Item(9996).Text = "最小化")
                Assert.True(.Form.Visible)
                Assert.False(.Form.NotifyIcon1.Visible)
                Assert.Equal(FormWindowState.Normal, .Form.WindowState)
            End With
        End Using
    End Sub

    ''' <summary>
    ''' Saves the list as a new library, then saves again with replace mode so the selected library
    ''' is overwritten.
    ''' </summary>
    <Fact>
    Public Sub Job12_TheListIsSavedAsANewLibraryOrReplacesTheSelectedOne()
        Using objViewer As New Viewer()
            With objViewer
                Named(objViewer, 2)
                .Answer(Sub(f)
                            CType(f, dlgSaveLibrary).TXT_TITLE.Text = "旅行"
                            CType(f, dlgSaveLibrary).BTN_OK.PerformClick()
                        End Sub)
                ' Item 7800 saves into the first free slot, 01, with both paths; item 7501 takes
                ' the title as its text and gets the check mark.
                .Menu(7800)
                Assert.Equal("旅行", Viewer.Settings.LibraryTitle01)
                Assert.Equal(2, Viewer.Settings.LibraryList01.Count)
                Assert.True(.Item(7501).Checked)
                Assert.Equal("旅行", .Item(7501).Text)

                ' With replace mode and library 01 selected, the save overwrites slot 01, so slot
                ' 02 stays empty and no message appears.
                .Answer(Sub(f)
                            With CType(f, dlgSaveLibrary)
                                .OPT_MODE_REP.Checked = True
                                .TXT_TITLE.Text = "旅行2"
                                .BTN_OK.PerformClick()
                            End With
                        End Sub)
                .Menu(7800)
                Assert.Equal("旅行2", Viewer.Settings.LibraryTitle01)
                Assert.Equal("", Viewer.Settings.LibraryTitle02)
                Assert.Empty(.Messages)
            End With
        End Using
    End Sub

    ''' <summary>Libraries A (folder a, 1 picture) and B (folder b, 3 pictures, last seen the second).</summary>
    Private Shared Sub TwoLibraries(ByVal s As JPEG_VIEWER1.My.MySettings)
        ' LibraryCurrIndex02 = 1 is zero-based, so b2 is recorded as the last picture seen in
        ' library B.
        Dim strA As String = NewFolder(), strB As String = NewFolder()
        Make(strA, "a.jpg")
        Make(strB, "b1.jpg") : Make(strB, "b2.jpg") : Make(strB, "b3.jpg")
        s.LibraryTitle01 = "A"
        s.LibraryList01 = New Collections.Specialized.StringCollection From {strA}
        s.LibraryTitle02 = "B"
        s.LibraryList02 = New Collections.Specialized.StringCollection From {strB}
        s.LibraryCurrIndex02 = 1
    End Sub

    ''' <summary>
    ''' Opens library B and expects it to resume after the last picture seen; library A is then
    ''' opened, and a replacing drop leaves it.
    ''' </summary>
    <Fact>
    Public Sub Job13_ALibraryOpensFromTheMenuAndResumesAfterTheLastPictureSeen()
        Using objViewer As New Viewer(AddressOf TwoLibraries)
            With objViewer
                ' GP_SetLibraryMenu is called directly so the libraries set up before the start
                ' appear in the menu; only two slots are filled, so 7503 stays hidden.
                .Call("GP_SetLibraryMenu")
                Assert.True(.Item(7502).Available)
                Assert.False(.Item(7503).Available)
                .Menu(7502)
                Assert.Equal(3, .Count)
                ' The show resumes after the saved index: 1 + 1 = 2, which is b3.
                Assert.Equal(2, CInt(.Field("g_tblFileIX")))
                Assert.True(.Item(7502).Checked)
                .Menu(7501)
                Assert.Equal("a.jpg", .Shown)
                ' A drop that replaces the list leaves the library.
                Dim strNew As String = NewFolder()
                Make(strNew, "n1.jpg") : Make(strNew, "n2.jpg")
                ' Replying No to the append question replaces the list, so the index returns to 0
                ' and the library's check mark is cleared.
                .Answer(DialogResult.No)
                .Drop(strNew)
                Assert.Equal(0, CInt(.Field("g_tblFileIX")))
                Assert.False(.Item(7501).Checked)
            End With
        End Using
    End Sub

    ''' <summary>
    ''' Deletes the open library, then clears all libraries, which only happens after a Yes.
    ''' </summary>
    <Fact>
    Public Sub Job14_DeleteTheCurrentLibraryOrClearThemAllAfterAYes()
        Using objViewer As New Viewer(AddressOf TwoLibraries)
            With objViewer
                .Menu(7502)
                ' Item 7890 deletes library 02, the one being shown, and empties the list, while
                ' library 01 is left as it was.
                .Menu(7890)
                Assert.Equal("", Viewer.Settings.LibraryTitle02)
                Assert.Empty(Viewer.Settings.LibraryList02)
                Assert.Equal(0, .Count)
                Assert.Equal("A", Viewer.Settings.LibraryTitle01)
                ' Item 7899 clears every library only after Yes; after No, library A remains.
                .Answer(DialogResult.No)
                .Menu(7899)
                Assert.Equal("A", Viewer.Settings.LibraryTitle01)
                .Answer(DialogResult.Yes)
                .Menu(7899)
                Assert.Equal("", Viewer.Settings.LibraryTitle01)
                Assert.False(.Item(7501).Available)
            End With
        End Using
    End Sub

    ''' <summary>
    ''' Checks that options are saved as soon as they are picked and that the square-window option
    ''' keeps the client area square across a resize.
    ''' </summary>
    <Fact>
    Public Sub Job15_OptionsAreSavedAtOnceAndTheSquareShapeHolds()
        Using objViewer As New Viewer(Sub(s) s.FormSize = New Size(500, 400))
            With objViewer
                ' Item 8520 stores ShowImageAtOnce as 1 immediately, without waiting for the
                ' program to exit.
                .Menu(8520)
                Assert.Equal(1, Viewer.Settings.ShowImageAtOnce)
                Assert.True(.Item(8520).Checked)
                .Menu(8550)
                Assert.True(Viewer.Settings.ShowSquareForm)
                Assert.Equal(.Form.ClientSize.Width, .Form.ClientSize.Height)
                ' A resize that ends at 540 by 380 settles at 540 by 540, so the width decides the
                ' size of the square.
                Viewer.Raise(.Form, "OnResizeBegin", EventArgs.Empty)
                .Form.ClientSize = New Size(540, 380)
                Viewer.Raise(.Form, "OnResizeEnd", EventArgs.Empty)
                Assert.Equal(New Size(540, 540), .Form.ClientSize)
                .Menu(8540)
                Assert.False(Viewer.Settings.ShowSquareForm)
            End With
        End Using
    End Sub

    ''' <summary>
    ''' Closes the viewer after a drop, shuffle and interval choice, then starts it twice more: once
    ''' answering the resume question, once with ShowImageAtOnce set to 2.
    ''' </summary>
    <Fact>
    Public Sub Job16_ClosingSavesTheChoicesAndTheNextStartOffersTheList()
        Dim strFolder As String = NewFolder()
        Make(strFolder, "p1.jpg") : Make(strFolder, "p2.jpg")
        Using objViewer As New Viewer()
            objViewer.Drop(strFolder)
            objViewer.Menu(3001)
            objViewer.Menu(20)
        End Using
        ' What the program's exit and next start do with the settings file.
        Viewer.Settings.Save()
        Viewer.Settings.Reload()
        Assert.True(Viewer.Settings.Shuffle)
        Assert.Equal(20000, Viewer.Settings.Interval)
        ' The saved list holds the dropped folder, not the paths of its pictures.
        Assert.Contains(strFolder, Viewer.Settings.ListJPEG.Cast(Of String))
        ' fresh:=False keeps the settings saved above for this start.
        Using objViewer As New Viewer(fresh:=False)
            With objViewer
                .Answer(DialogResult.Yes)
                .Call("GP_LoadFileList")
                Assert.Equal({"前回保存されている画像リストから表示を続けますか？"}, .Messages)
                Assert.Equal(2, .Count)
                Assert.Contains("[シャッフルモード]", .ToolTip)
                Assert.Equal(20000, .Form.Timer1.Interval)
            End With
        End Using
        ' With ShowImageAtOnce set to 2, nothing is asked and nothing is loaded, and the saved
        ' list is emptied.
        Using objViewer As New Viewer(Sub(s) s.ShowImageAtOnce = 2, fresh:=False)
            objViewer.Call("GP_LoadFileList")
            Assert.Empty(objViewer.Messages)
            Assert.Equal(0, objViewer.Count)
            Assert.Empty(Viewer.Settings.ListJPEG)
        End Using
    End Sub

    ''' <summary>
    ''' Esc during a running show first drops the timer to 300 ms and only later disposes the form;
    ''' with nothing loaded, item 9999 disposes the form at once.
    ''' </summary>
    <Fact>
    Public Sub Job21_CloseWaitsForTheSlideshowThenEnds()
        Using objViewer As New Viewer()
            With objViewer
                Named(objViewer, 2)
                .Key(Keys.Escape)
                Assert.False(.Form.IsDisposed)
                Assert.Equal(300, .Form.Timer1.Interval)
                Viewer.Pump(Function() .Form.IsDisposed, 3)
            End With
        End Using
        Using objViewer As New Viewer()
            objViewer.Menu(9999)
            Assert.True(objViewer.Form.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub Job23_SuspendStopsTheSlideshowAndResumeRestartsIt()
        Using objViewer As New Viewer()
            With objViewer
                Named(objViewer, 2)
                .Call("SystemEvents_PowerModeChanged", Nothing, New Microsoft.Win32.PowerModeChangedEventArgs(Microsoft.Win32.PowerModes.Suspend))
                Assert.False(.Form.Timer1.Enabled)
                .Call("SystemEvents_PowerModeChanged", Nothing, New Microsoft.Win32.PowerModeChangedEventArgs(Microsoft.Win32.PowerModes.Resume))
                Assert.True(.Form.Timer1.Enabled)
            End With
        End Using
    End Sub

    ''' <summary>
    ''' Opens the version dialog twice, closing it once with Esc and once with its button.
    ''' </summary>
    <Fact>
    Public Sub Job20_TheVersionDialogShowsTheProgramOverItsWindowAndCloses()
        Using objViewer As New Viewer()
            With objViewer
                For Each blnByEsc As Boolean In {True, False}
                    .Menu(9100)
                    Dim dlgVersion As dlgShowVersion = Application.OpenForms.OfType(Of dlgShowVersion).Single()
                    Viewer.Pump(Function() dlgVersion.Visible)
                    Assert.Same(.Form, dlgVersion.Owner)
                    ' Centred over the window, once the window manager has placed the dialog.
                    Viewer.Pump(Function() dlgVersion.Left = .Form.Left + (.Form.Width - dlgVersion.Width) \ 2, 5)
                    Assert.Equal("シンプルJPEGビューワ", dlgVersion.LBL_TITLE.Text)
                    Assert.Equal("バージョン 1.0.0.0", dlgVersion.LBL_VERSION.Text)
                    Assert.StartsWith("Copyright", dlgVersion.LBL_COPYRIGHT.Text)
                    Assert.NotEmpty(dlgVersion.LBL_DESCRIPTION.Text)
                    If blnByEsc Then Viewer.Escape(dlgVersion) Else dlgVersion.BTN_OK.PerformClick()
                    Viewer.Pump(Function() dlgVersion.IsDisposed)
                Next
            End With
        End Using
    End Sub

    ''' <summary>
    ''' Declines the desktop shortcut, then creates it, then has the program report that it exists
    ''' and delete it.
    ''' </summary>
    <Fact>
    Public Sub Job17_TheDesktopShortcutIsMadeAfterAYesAndDeletedWhenItExists()
        Dim strDesktop As String = NewFolder()
        ' XDG_DESKTOP_DIR points the desktop at a new empty folder, so the link is written there.
        Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", strDesktop)
        Dim strLink As String = Path.Combine(strDesktop, "シンプルJPEGビューワ.lnk")
        Using objViewer As New Viewer()
            With objViewer
                .Answer(DialogResult.No)
                .Menu(8000)
                Assert.False(File.Exists(strLink))
                .Answer(DialogResult.Yes)
                .Menu(8000)
                ' Messages(0) comes from the question answered No, and Messages(1) from the
                ' question answered Yes.
                Assert.Equal(2, .Messages.Count)
                Assert.StartsWith("デスクトップショートカットを作成しますか？", .Messages(1))
                Dim shtLink As IWshRuntimeLibrary.IWshShortcut = (New IWshRuntimeLibrary.WshShellClass).CreateShortcut(strLink)
                Assert.Equal(Application.ExecutablePath, shtLink.TargetPath)
                ' With the link present, this third call raises only one message, beginning with
                ' the already-created text; answered Yes, it removes the link, for three messages
                ' in all.
                .Answer(DialogResult.Yes)
                .Menu(8000)
                Assert.StartsWith("デスクトップショートカットは既に作成されています。", .Messages(2))
                Assert.False(File.Exists(strLink))
                Assert.Equal(3, .Messages.Count)
            End With
        End Using
    End Sub

    ''' <summary>A shortcut at linkPath that leads to target.</summary>
    Private Shared Function Shortcut(ByVal linkPath As String, ByVal target As String) As String
        Dim shtLink As IWshRuntimeLibrary.IWshShortcut = (New IWshRuntimeLibrary.WshShellClass).CreateShortcut(linkPath)
        shtLink.TargetPath = target
        shtLink.Save()
        Return linkPath
    End Function

    ''' <summary>
    ''' Follows shortcuts to a folder and to a file, and checks that links leading back into a
    ''' folder being scanned are not followed.
    ''' </summary>
    <Fact>
    Public Sub Job18_ShortcutsLeadToTheirTargetFolderOrFile()
        Dim strTarget As String = NewFolder(), strOther As String = NewFolder(), strHolder As String = NewFolder()
        Make(strTarget, "t1.jpg") : Make(strTarget, "t2.jpg")
        Dim strFile As String = Make(strOther, "single.png")
        Make(strHolder, "own.bmp")
        Shortcut(Path.Combine(strHolder, "to target.lnk"), strTarget)
        Using objViewer As New Viewer()
            With objViewer
                ' A link to the target folder yields its two pictures.
                .Drop(Shortcut(Path.Combine(NewFolder(), "folder.lnk"), strTarget))
                Assert.Equal(2, .Count)
                .Answer(DialogResult.No)
                ' A link to a file yields that one picture.
                .Drop(Shortcut(Path.Combine(NewFolder(), "file.lnk"), strFile))
                Assert.Equal(1, .Count)
                Assert.Equal("single.png", .Shown)
                ' Shortcuts back to a folder being scanned are not followed.
                Shortcut(Path.Combine(strTarget, "back.lnk"), strHolder)
                Directory.CreateDirectory(Path.Combine(strHolder, "sub"))
                Shortcut(Path.Combine(strHolder, "sub", "up.lnk"), strHolder)
                .Answer(DialogResult.No)
                .Drop(strHolder)
                ' The three pictures are own.bmp plus t1 and t2, reached through "to target.lnk";
                ' following back.lnk or up.lnk would reach the holder again.
                Assert.Equal(3, .Count)
            End With
        End Using
    End Sub

    ''' <summary>
    ''' Checks that the help item passes the help text beside the program to an opener, and gives a
    ''' message when no opener exists.
    ''' </summary>
    <Fact>
    Public Sub Job19_HelpHandsTheTextBesideTheProgramToTheOpener()
        Dim strHelp As String = Path.Combine(Path.GetDirectoryName(ProgramPath), "シンプルJPEGビューワ.txt")
        Assert.Contains("シンプルJPEGビューワ", File.ReadAllText(strHelp))
        ' An opener first on the PATH that records what it was given.
        Dim strBin As String = NewFolder(), strGiven As String = Path.Combine(NewFolder(), "given")
        ' The script writes each argument on its own line into a .part file and then renames it,
        ' so the polling only ever sees a complete file.
        File.WriteAllText(Path.Combine(strBin, "xdg-open"), "#!/bin/sh" & vbLf & "printf '%s\n' ""$@"" > """ & strGiven & ".part"" && mv """ & strGiven & ".part"" """ & strGiven & """" & vbLf)
        Process.Start("chmod", "+x """ & Path.Combine(strBin, "xdg-open") & """").WaitForExit()
        Dim strSearch As String = Environment.GetEnvironmentVariable("PATH")
        Try
            Using objViewer As New Viewer()
                ' PATH is changed only after the viewer has started, so only the later lookup of
                ' the opener sees the fake script.
                Environment.SetEnvironmentVariable("PATH", strBin & ":" & strSearch)
                objViewer.Menu(9000)
                Viewer.Pump(Function() File.Exists(strGiven))
                ' Exactly one line means exactly one argument was passed: the path of the help
                ' file.
                Assert.Equal(strHelp & vbLf, File.ReadAllText(strGiven))
                Assert.Empty(objViewer.Messages)
                ' With no opener the program says why.
                Environment.SetEnvironmentVariable("PATH", NewFolder())
                objViewer.Menu(9000)
                Assert.Single(objViewer.Messages)
            End Using
        Finally
            ' The original PATH is restored even when an assertion above fails.
            Environment.SetEnvironmentVariable("PATH", strSearch)
        End Try
    End Sub

    ''' <summary>Starts the program itself, with its settings and log under home.</summary>
    Private Shared Function StartProgram(ByVal home As String, ByVal ParamArray args() As String) As Process
        ' Runs the program under mono with the arguments joined by spaces; UseShellExecute False
        ' is needed for the EnvironmentVariables below to apply to the new process.
        Dim psiProgram As New ProcessStartInfo("mono", """" & ProgramPath & """ " & String.Join(" ", args)) With {.UseShellExecute = False}
        ' HOME and the XDG folders all point under home, so the test finds user.config under data
        ' and the log under config.
        psiProgram.EnvironmentVariables("HOME") = home
        psiProgram.EnvironmentVariables("XDG_DATA_HOME") = Path.Combine(home, "data")
        psiProgram.EnvironmentVariables("XDG_CONFIG_HOME") = Path.Combine(home, "config")
        Return Process.Start(psiProgram)
    End Function

    Private Shared Function FindFile(ByVal folder As String, ByVal name As String) As String
        ' Nothing is returned until the folder exists, so a polling caller simply keeps waiting.
        If Not Directory.Exists(folder) Then Return Nothing
        Return Directory.GetFiles(folder, name, SearchOption.AllDirectories).FirstOrDefault()
    End Function

    ''' <summary>
    ''' Starts the program twice as a separate process: the first run writes user.config, and the
    ''' second run, after the file is edited, must log the exception, show it and exit with code 0.
    ''' </summary>
    <Fact>
    Public Sub Job22_AnUnhandledErrorIsLoggedShownAndEndsTheProgram()
        Dim strHome As String = NewFolder(), strFolder As String = NewFolder()
        Make(strFolder, "p.jpg")
        ' A first run writes the settings file; it is then spoilt with a library index past the
        ' twenty slots, which the next start trips over while it reloads the saved list.
        Dim strConfig As String = Nothing
        ' The program is polled for up to 30 until user.config appears under data, then the first
        ' run is killed.
        Using prcFirst As Process = StartProgram(strHome)
            Viewer.Pump(Function()
                            strConfig = FindFile(Path.Combine(strHome, "data"), "user.config")
                            Return strConfig IsNot Nothing
                        End Function, 30)
            Threading.Thread.Sleep(500)
            prcFirst.Kill()
            prcFirst.WaitForExit()
        End Using
        Dim xmlConfig As XDocument = XDocument.Load(strConfig)
        ' Maps each setting's name attribute to its value element, so the edits below change the
        ' XML in place.
        Dim xmlSettings = xmlConfig.Descendants("setting").ToDictionary(Function(x) x.Attribute("name").Value, Function(x) x.Element("value"))
        xmlSettings("CurrLibIndex").Value = "20"
        ' ShowImageAtOnce is set to 1, the value item 8520 stores in Job15, and ListJPEG to a real
        ' folder holding one picture.
        xmlSettings("ShowImageAtOnce").Value = "1"
        xmlSettings("ListJPEG").ReplaceNodes(XElement.Parse("<ArrayOfString><string>" & strFolder & "</string></ArrayOfString>"))
        xmlConfig.Save(strConfig)

        Using prcProgram As Process = StartProgram(strHome)
            Dim strLog As String = Nothing
            ' The log under config is polled until it holds the out-of-bounds index text.
            Viewer.Pump(Function()
                            strLog = FindFile(Path.Combine(strHome, "config"), "JPEGVIEWER1.log")
                            Return strLog IsNot Nothing AndAlso File.ReadAllText(strLog).Contains("Index was outside the bounds of the array.")
                        End Function, 30)
            ' The message 「システムエラー(例外)が発生しました。」 waits for its OK.
            Threading.Thread.Sleep(1500)
            ' The program is still running after 1.5 seconds because the error message is waiting;
            ' xdotool then presses Return to answer it, and the program must exit within 15000 ms
            ' with code 0.
            Assert.False(prcProgram.HasExited)
            Process.Start("xdotool", "key Return").WaitForExit()
            Assert.True(prcProgram.WaitForExit(15000))
            Assert.Equal(0, prcProgram.ExitCode)
        End Using
    End Sub

End Class
