Imports System.IO
Imports System.Reflection
Imports JPEG_VIEWER1

''' <summary>
''' The program's main form, created and shown in the test's thread as the program does, driven
''' through its own events (menu items, keys, clicks, drops). The modal messages and dialogs it
''' opens are answered from a queue, and the messages' texts are kept. As a user does, they are
''' answered once the program waits idle: Mono lists a dialog as open and visible while it waits for
''' the window manager to map it, before its Shown event, and the dialogs take a click only after
''' Shown and each next click only after an idle.
''' </summary>
''' <remarks>
''' Form_Shown reads the process's command line. In the test host that is the host's own, whose
''' arguments name no file or folder, so the window starts empty; should a start warn
''' 「有効な画像ファイルが選択されていません。」, the constructor answers that warning.
''' </remarks>
Friend NotInheritable Class Viewer
    Implements IDisposable

    Private Const g_cnsFlags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Friend ReadOnly Form As frmJPEG_VIEWER1
    Friend ReadOnly Messages As New List(Of String)
    ''' <summary>A DialogResult answers the next message; an Action(Of Form) acts on the next dialog.</summary>
    Private ReadOnly g_queAnswer As New Queue(Of Object)
    Private ReadOnly g_lstSeen As New List(Of Form)
    Private WithEvents g_tmrWatch As New Timer With {.Interval = 50}
    Private g_cntQuietTicks As Integer

    Friend Shared ReadOnly Property Settings As JPEG_VIEWER1.My.MySettings
        Get
            Return JPEG_VIEWER1.My.Settings
        End Get
    End Property

    ''' <summary>
    ''' Starts the main form on the saved settings. Unless the test goes on from an earlier run,
    ''' they are reset first; the test may change them.
    ''' </summary>
    Friend Sub New(Optional ByVal setup As Action(Of JPEG_VIEWER1.My.MySettings) = Nothing, Optional ByVal fresh As Boolean = True)
        If fresh Then Settings.Reset()
        If setup IsNot Nothing Then setup(Settings)
        ' What a previous run of the program would have saved, after its first start upgraded them.
        Settings.UpdateRequired = False
        Settings.Save()
        AddHandler Application.Idle, AddressOf Watch
        g_tmrWatch.Start()
        Answer(DialogResult.OK)
        Form = New frmJPEG_VIEWER1()
        Form.Show()
        Pump(Function() CBool(Field("g_swShown")))
        g_queAnswer.Clear()
        Messages.Clear()
    End Sub

    ''' <summary>Queues answers for the next messages, in order.</summary>
    Friend Sub Answer(ByVal ParamArray results() As DialogResult)
        For Each result As DialogResult In results
            g_queAnswer.Enqueue(result)
        Next
    End Sub

    ''' <summary>Queues what the user does in the next modal dialog.</summary>
    Friend Sub Answer(ByVal act As Action(Of Form))
        g_queAnswer.Enqueue(act)
    End Sub

    ''' <summary>
    ''' The timer keeps the loops turning. Mono raises no Idle inside DoEvents, so a dialog opened
    ''' there is answered after a second.
    ''' </summary>
    Private Sub g_tmrWatch_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles g_tmrWatch.Tick
        g_cntQuietTicks += 1
        If g_cntQuietTicks >= 20 Then Watch(sender, e)
    End Sub

    Private Sub Watch(ByVal sender As Object, ByVal e As EventArgs)
        g_cntQuietTicks = 0
        For Each frmOpen As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not frmOpen.Modal OrElse Not frmOpen.Visible OrElse g_lstSeen.Contains(frmOpen) Then Continue For
            g_lstSeen.Add(frmOpen)
            Dim objAnswer As Object = If(g_queAnswer.Count > 0, g_queAnswer.Dequeue(), Nothing)
            Dim fldText As FieldInfo = frmOpen.GetType().GetField("msgbox_text", g_cnsFlags)
            If fldText IsNot Nothing Then
                Messages.Add(CStr(fldText.GetValue(frmOpen)))
                frmOpen.DialogResult = If(TypeOf objAnswer Is DialogResult, CType(objAnswer, DialogResult), DialogResult.Cancel)
            ElseIf TypeOf objAnswer Is Action(Of Form) Then
                CType(objAnswer, Action(Of Form))(frmOpen)
            Else
                frmOpen.Close()
            End If
        Next
    End Sub

    ''' <summary>Runs the message loop until the condition holds; fails after the time.</summary>
    Friend Shared Sub Pump(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Double = 15)
        Dim dteEnd As Date = Now.AddSeconds(seconds)
        Do Until condition()
            If Now > dteEnd Then Throw New TimeoutException("The form did not get there in time.")
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>What Application.Run does when its queue runs dry (DoEvents does not, on Mono).</summary>
    Friend Shared Sub GoIdle()
        GetType(Application).GetMethod("RaiseIdle", BindingFlags.Static Or BindingFlags.Public).Invoke(Nothing, New Object() {EventArgs.Empty})
    End Sub

    Friend Function Field(ByVal name As String) As Object
        Return GetType(frmJPEG_VIEWER1).GetField(name, g_cnsFlags).GetValue(Form)
    End Function

    ''' <summary>Calls one of the form's own private methods.</summary>
    Friend Function [Call](ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return GetType(frmJPEG_VIEWER1).GetMethod(name, g_cnsFlags).Invoke(Form, args)
    End Function

    ''' <summary>Raises a control's event the way Windows Forms does, through its On… method.</summary>
    Friend Shared Sub Raise(ByVal target As Object, ByVal name As String, ByVal args As EventArgs)
        target.GetType().GetMethod(name, g_cnsFlags).Invoke(target, New Object() {args})
    End Sub

    ''' <summary>The right-click menu item with the tag, at any depth.</summary>
    Friend Function Item(ByVal tag As Integer) As ToolStripMenuItem
        Return FindItem(Form.ContextMenuStrip1.Items, tag)
    End Function

    Private Shared Function FindItem(ByVal items As ToolStripItemCollection, ByVal tag As Integer) As ToolStripMenuItem
        For Each itmMenu As ToolStripItem In items
            If TypeOf itmMenu Is ToolStripMenuItem Then
                If Equals(itmMenu.Tag, tag) Then Return CType(itmMenu, ToolStripMenuItem)
                Dim itmFound As ToolStripMenuItem = FindItem(CType(itmMenu, ToolStripMenuItem).DropDownItems, tag)
                If itmFound IsNot Nothing Then Return itmFound
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>Clicks the right-click menu item with the tag.</summary>
    Friend Sub Menu(ByVal tag As Integer)
        Item(tag).PerformClick()
    End Sub

    Friend Sub Key(ByVal keyData As Keys)
        Raise(Form, "OnKeyDown", New KeyEventArgs(keyData))
    End Sub

    ''' <summary>Esc in a dialog: the key that Windows Forms hands to its CancelButton.</summary>
    Friend Shared Sub Escape(ByVal dialog As Form)
        dialog.GetType().GetMethod("ProcessDialogKey", g_cnsFlags).Invoke(dialog, New Object() {Keys.Escape})
    End Sub

    ''' <summary>
    ''' Asks the window manager, through xdotool, to activate the main window, as a click on its
    ''' task button does. Mono's X11 window for the whole form is the one the manager knows.
    ''' </summary>
    Friend Sub ActivateByWindowManager()
        Dim typHwnd As Type = GetType(Form).Assembly.GetType("System.Windows.Forms.Hwnd")
        Dim objHwnd As Object = typHwnd.GetMethod("ObjectFromHandle").Invoke(Nothing, New Object() {Form.Handle})
        Dim ptrWindow As IntPtr = CType(typHwnd.GetProperty("WholeWindow").GetValue(objHwnd), IntPtr)
        Process.Start("xdotool", "windowactivate " & ptrWindow.ToString()).WaitForExit()
    End Sub

    ''' <summary>A left click on the picture shown.</summary>
    Friend Sub ClickPicture()
        Dim picShown As PictureBox = CType(Field("g_currPictureBox"), PictureBox)
        Raise(picShown, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0))
    End Sub

    ''' <summary>
    ''' Whether the display, read over the window, holds the pixels of the picture shown at its own size
    ''' (DrawToBitmap would paint afresh and miss a paint that never reached the screen).
    ''' </summary>
    Friend Function ScreenShowsPicture() As Boolean
        Dim bmpPicture As Bitmap = CType(CType(Field("g_currPictureBox"), PictureBox).Image, Bitmap)
        Using bmpScreen As New Bitmap(bmpPicture.Width, bmpPicture.Height)
            Using grpScreen As Graphics = Graphics.FromImage(bmpScreen)
                grpScreen.CopyFromScreen(Form.Location, Point.Empty, bmpPicture.Size)
            End Using
            Dim cntSame As Integer = 0
            For x As Integer = 0 To bmpPicture.Width - 1 Step 3
                For y As Integer = 0 To bmpPicture.Height - 1 Step 3
                    Dim clrScreen As Color = bmpScreen.GetPixel(x, y), clrPicture As Color = bmpPicture.GetPixel(x, y)
                    If Math.Abs(CInt(clrScreen.R) - clrPicture.R) + Math.Abs(CInt(clrScreen.G) - clrPicture.G) + Math.Abs(CInt(clrScreen.B) - clrPicture.B) < 24 Then cntSame += 1
                Next
            Next
            Return cntSame * 9 > bmpPicture.Width * bmpPicture.Height * 0.9
        End Using
    End Function

    ''' <summary>Drops files and folders onto the window.</summary>
    Friend Sub Drop(ByVal ParamArray paths() As String)
        Dim objData As New DataObject(DataFormats.FileDrop, paths)
        Raise(Form, "OnDragDrop", New DragEventArgs(objData, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
    End Sub

    ''' <summary>The file name of the picture shown.</summary>
    Friend ReadOnly Property Shown As String
        Get
            Dim objEntry As Object = CType(Field("g_tblFile"), Array).GetValue(CInt(Field("g_tblFileIX")))
            Return Path.GetFileName(CStr(objEntry.GetType().GetField("FILENAME").GetValue(objEntry)))
        End Get
    End Property

    Friend ReadOnly Property ToolTip As String
        Get
            Return CStr(Field("g_strToolTipText"))
        End Get
    End Property

    Friend ReadOnly Property Count As Integer
        Get
            Return CInt(Field("g_tblFileMAX")) + 1
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not Form.IsDisposed Then
            Form.Close()
            Pump(Function() Form.IsDisposed)
        End If
        RemoveHandler Application.Idle, AddressOf Watch
        g_tmrWatch.Dispose()
    End Sub

End Class
