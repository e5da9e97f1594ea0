Imports System.IO
Imports JPEG_VIEWER1

''' <summary>
''' The rules, branches and error paths that the jobs rest on.
''' </summary>
Public Class RuleTests

    <Fact>
    Public Sub ExtensionsArePicturesWhateverTheirCase()
        ' Each name passes on its last extension alone, whatever its case: "/x.y/a.jpg" passes
        ' though its folder has a dot, while "/x.jpg/a" and "a.jpg.lnk" fail because their last
        ' part is not a picture extension.
        For Each strName As String In {"a.JPG", "a.jpeg", "a.Jfif", "a.bmp", "a.png", "a.gif", "a.tif", "a.TIFF", "/x.y/a.jpg"}
            Assert.True(FP_CheckExtension(strName), strName)
        Next
        For Each strName As String In {"a.txt", "a.jpg.lnk", "a.jpgx", "jpg", "a.", "/x.jpg/a"}
            Assert.False(FP_CheckExtension(strName), strName)
        Next
    End Sub

    <Fact>
    Public Sub MessagesAreJoinedLineByLineWithNoLeadingBreak()
        ' The message starts empty, so the first append must add no line break; only later appends
        ' are joined with vbCrLf.
        Dim strMsg As String = String.Empty
        GP_AppendMessage(strMsg, "one")
        Assert.Equal("one", strMsg)
        GP_AppendMessage(strMsg, "two")
        Assert.Equal("one" & vbCrLf & "two", strMsg)
    End Sub

    <Fact>
    Public Sub TheSaveDialogRefusesEmptyAndDuplicateTitlesButAReplacementKeepsItsOwn()
        ' Slot 01 is titled A and slot 02 is titled B, and slot 02 lists a folder holding one
        ' picture.
        Using objViewer As New Viewer(Sub(s)
                                          s.LibraryTitle01 = "A"
                                          s.LibraryList01 = New Collections.Specialized.StringCollection From {NewFolder()}
                                          s.LibraryTitle02 = "B"
                                          s.LibraryList02 = New Collections.Specialized.StringCollection From {Path.GetDirectoryName(Make(NewFolder(), "b.jpg"))}
                                      End Sub)
            With objViewer
                .Menu(7502)
                ' Answers are queued before the click at the Menu(7800) call because Watch hands
                ' out one queued answer to each modal form as it appears. This action goes to the
                ' save dialog, and the three OKs go to its three refusals in order.
                .Answer(Sub(f)
                            With CType(f, dlgSaveLibrary)
                                ' A blank title counts as empty, so the title is trimmed before it
                                ' is checked.
                                .TXT_TITLE.Text = " "
                                .BTN_OK.PerformClick()
                                .TXT_TITLE.Text = "A"
                                .BTN_OK.PerformClick()
                                ' In replace mode "A" is still refused, because it belongs to
                                ' another library.
                                .OPT_MODE_REP.Checked = True
                                .BTN_OK.PerformClick()
                                ' "B " trims to B, the library's own title, so replace mode
                                ' accepts it. Slot 02 keeps B, and slot 03 stays empty because
                                ' nothing was added.
                                .TXT_TITLE.Text = "B "
                                .BTN_OK.PerformClick()
                            End With
                        End Sub)
                .Answer(DialogResult.OK, DialogResult.OK, DialogResult.OK)
                .Menu(7800)
                Assert.Equal({"「タイトル」が入力されていません。", "「タイトル」が重複しています。", "「タイトル」が重複しています。"}, .Messages)
                Assert.Equal("B", Viewer.Settings.LibraryTitle02)
                Assert.Equal("", Viewer.Settings.LibraryTitle03)
            End With
        End Using
    End Sub

    <Fact>
    Public Sub TheSaveDialogRefusesANewLibraryWhenNoSlotIsFree()
        Dim strFolder As String = NewFolder()
        Make(strFolder, "p.jpg")
        Using objViewer As New Viewer(Sub(s)
                                          For ix As Integer = 1 To 20
                                              ' Each of the twenty title properties is set by a
                                              ' name built from the two-digit number, so 7 gives
                                              ' LibraryTitle07 = "L7" and no slot is free.
                                              CallByName(s, "LibraryTitle" & ix.ToString("00"), CallType.Let, "L" & ix)
                                          Next
                                      End Sub)
            With objViewer
                ' The dropped folder holds one picture, so there is something to save.
                .Drop(strFolder)
                Dim blnAddOffered As Boolean = True, blnReplaceOffered As Boolean = True
                .Answer(Sub(f)
                            With CType(f, dlgSaveLibrary)
                                ' Add counts as offered if it is either enabled or checked; with
                                ' no free slot the test expects neither.
                                blnAddOffered = .OPT_MODE_ADD.Enabled OrElse .OPT_MODE_ADD.Checked
                                blnReplaceOffered = .OPT_MODE_REP.Enabled
                                .TXT_TITLE.Text = "new"
                                .BTN_OK.PerformClick()
                                ' After the refusal, Esc cancels the dialog through its
                                ' CancelButton.
                                Viewer.Escape(f)
                            End With
                        End Sub)
                ' OK answers the no-free-slot warning and Yes answers the cancel message that
                ' follows it, and slot 20 keeps its title.
                .Answer(DialogResult.OK, DialogResult.Yes)
                .Menu(7800)
                Assert.False(blnAddOffered)
                Assert.False(blnReplaceOffered)
                Assert.Equal("新規に登録する空きライブラリがありません。", .Messages(0))
                Assert.StartsWith("「キャンセル」が選択されました。", .Messages(1))
                Assert.Equal("L20", Viewer.Settings.LibraryTitle20)
            End With
        End Using
    End Sub

    <Fact>
    Public Sub TheIntervalDialogClosesWithoutAskingWhenNothingChanged()
        Using objViewer As New Viewer()
            With objViewer
                Dim sizDialog As Size
                .Answer(Sub(f)
                            sizDialog = f.ClientSize
                            Viewer.Escape(f)
                        End Sub)
                .Menu(99)
                ' After Settings.Reset the interval is 10000 ms. Cancelling with nothing changed
                ' must ask nothing and keep that interval.
                Assert.Equal(New Size(209, 70), sizDialog)
                Assert.Empty(.Messages)
                Assert.Equal(10000, .Form.Timer1.Interval)
            End With
        End Using
    End Sub

    <Fact>
    Public Sub TheDoubleClickGuardTakesOneClickUntilIdle()
        Using frmOwner As New Form()
            Dim blnEnabled As Boolean
            ' The guard sets the passed flag to True when it is built.
            Dim objGuard As New clsOmitDoubleClick2(frmOwner, True, blnEnabled)
            Assert.True(blnEnabled)
            frmOwner.Show()
            ' The asserts fix the sequence. Before Shown is set a call returns True. Once Shown is
            ' set, a flagged call and a plain call both return False, and the next plain call
            ' returns True until an idle.
            Assert.True(objGuard.CheckDoubleClick())
            objGuard.Shown = True
            Assert.False(objGuard.CheckDoubleClick(True))
            Assert.False(objGuard.CheckDoubleClick())
            Assert.True(objGuard.CheckDoubleClick())
            ' GoIdle raises Application.Idle by reflection, because DoEvents does not raise it on
            ' Mono.
            Viewer.GoIdle()
            Assert.False(objGuard.CheckDoubleClick())
            Viewer.GoIdle()
            ' Once Closing is set, the flagged call returns True again.
            objGuard.Closing = True
            Assert.True(objGuard.CheckDoubleClick(True))
        End Using
    End Sub

    <Fact>
    Public Sub PicturesThatFailToLoadAreSkippedAndAllFailingStopsTheShow()
        Dim strFolder As String = NewFolder()
        Dim strBad As String = Path.Combine(strFolder, "bad.jpg")
        ' New Byte(20000) holds 20001 zero bytes. That is over the 10000-byte floor and the name
        ' has a picture extension, but the file cannot load as a picture.
        File.WriteAllBytes(strBad, New Byte(20000) {})
        Using objViewer As New Viewer()
            With objViewer
                ' The form's private list builder is called directly with the three paths in this
                ' order.
                .Call("GP_GetDragFiles", New String() {Make(strFolder, "a.jpg"), strBad, Make(strFolder, "c.jpg")}, False, Nothing)
                Dim lstShown As New List(Of String)
                ' Shown reads the list entry at g_tblFileIX after each step. The failed file
                ' produces no message.
                For ix As Integer = 1 To 4
                    .Menu(1000)
                    lstShown.Add(.Shown)
                Next
                Assert.Equal({"bad.jpg", "c.jpg", "a.jpg", "c.jpg"}, lstShown)
                Assert.Empty(.Messages)

                ' Queued answers go to the next messages in the order they open.
                .Answer(DialogResult.No)
                .Drop(strBad)
                .Answer(DialogResult.OK)
                .Menu(1000)
                ' With only the broken file listed, the step has nothing it can show, so it warns
                ' and stops the timer.
                Assert.Equal("表示できるファイルが指定されていません。", .Messages.Last())
                Assert.False(.Form.Timer1.Enabled)
            End With
        End Using
    End Sub

    <Fact>
    Public Sub MenuTagsSplitIntoIntervalsOpacitiesAndCommands()
        Using objViewer As New Viewer()
            With objViewer
                ' Tag 60 sets the interval to 60000 ms and checks its item, but does not start the
                ' timer.
                .Menu(60)
                Assert.Equal(60000, .Form.Timer1.Interval)
                Assert.True(.Item(60).Checked)
                Assert.False(.Form.Timer1.Enabled)
                ' Tag 195 sets the opacity to 0.95 and leaves the interval untouched.
                .Menu(195)
                Assert.Equal(0.95, .Form.Opacity, 2)
                Assert.True(.Item(195).Checked)
                Assert.Equal(60000, .Form.Timer1.Interval)
            End With
        End Using
    End Sub

    <Fact>
    Public Sub TheSquareWindowFollowsTheSideChangedMost()
        Using objViewer As New Viewer(Sub(s)
                                          s.ShowSquareForm = True
                                          s.FormSize = New Size(400, 400)
                                      End Sub)
            With objViewer
                Dim lstSize As New List(Of Size)
                For Each sizDragged As Size In {New Size(400, 460), New Size(430, 380), New Size(380, 380)}
                    ' OnResizeBegin and OnResizeEnd are raised around each size change, as a user
                    ' drag would raise them.
                    Viewer.Raise(.Form, "OnResizeBegin", EventArgs.Empty)
                    .Form.ClientSize = sizDragged
                    Viewer.Raise(.Form, "OnResizeEnd", EventArgs.Empty)
                    lstSize.Add(.Form.ClientSize)
                Next
                ' From 400×400, the height grows by 60, so the result is 460×460. From there,
                ' 430×380 changes the height by 80 and the width by only 30, so the result is
                ' 380×380. A square drag stays as it is.
                Assert.Equal({New Size(460, 460), New Size(380, 380), New Size(380, 380)}, lstSize)
            End With
        End Using
    End Sub

    ''' <summary>
    ''' Mono raises Shown again when the window is hidden and shown before the first Shown has
    ''' returned, as the switch to the borderless window at the start does. The start must not run
    ''' again, which would drop the list and start it anew without end.
    ''' </summary>
    <Fact>
    Public Sub TheStartRunsOnceThoughShownIsRaisedAgain()
        Using objViewer As New Viewer(Sub(s) s.SimpleWindow = True)
            With objViewer
                ' Count is g_tblFileMAX plus one, so 1 after the second Shown means the list of
                ' one picture was kept rather than rebuilt.
                .Call("GP_GetDragFiles", New String() {Make(NewFolder(), "a.jpg")}, False, Nothing)
                Viewer.Raise(.Form, "OnShown", EventArgs.Empty)
                Assert.Equal(1, .Count)
                Assert.Equal(FormBorderStyle.None, .Form.FormBorderStyle)
            End With
        End Using
    End Sub

End Class
