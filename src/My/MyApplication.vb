' Handles two application-level events. When another launch occurs, its command-line arguments go
' to the main form registered through ThisMainForm, and that form is shown and restored. An
' unhandled exception is logged and reported in a dialog owned by the form registered through
' TargetForm. Both forms must be assigned before these events fire.
Namespace My

    Partial Friend Class MyApplication

        Private g_objTargetForm As Object = Nothing
        Private g_objMainForm As frmJPEG_VIEWER1 = Nothing

        Private Sub MyApplication_StartupNextInstance(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
            Dim strFiles() As String
            Dim intCount As Integer = -1
            ' ReDim to -1 yields an empty array, so Length is 0 when the new launch passed no
            ' arguments.
            ReDim strFiles(intCount)
            For Each strArg As String In e.CommandLine
                intCount += 1
                ReDim Preserve strFiles(intCount)
                strFiles(intCount) = strArg
            Next
            If strFiles.Length <> 0 AndAlso g_objMainForm IsNot Nothing Then
                g_objMainForm.GetDragFiles(strFiles)
            End If
            Try
                ' A hidden form is shown again and its tray icon hidden; errors while restoring
                ' are ignored.
                If Not g_objMainForm.Visible Then
                    g_objMainForm.Visible = True
                    g_objMainForm.NotifyIcon1.Visible = False
                End If
                If g_objMainForm.WindowState = FormWindowState.Minimized Then
                    With g_objMainForm
                        ' TopMost is set briefly, and DoEvents lets the restore take effect, so
                        ' the window comes to the front before TopMost is cleared.
                        .TopMost = True
                        .WindowState = FormWindowState.Normal
                        My.Application.DoEvents()
                        .TopMost = False
                    End With
                End If
            Catch ex As Exception
            End Try
        End Sub

        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            ' The Finally block ends the process even if logging or the dialog throws.
            Try
                Dim strSource As String, strMessage As String, strTitle As String
                My.Application.Log.WriteException(e.Exception, TraceEventType.Error, "Application Shut Down At " & Now.ToString())
                strSource = e.Exception.Source
                strMessage = e.Exception.Message
                ' Text is read late-bound from the Object field, so the target must expose a Text
                ' member.
                strTitle = CStr(g_objTargetForm.Text)
                MessageBox2.DialogShow(g_objTargetForm, "システムエラー(例外)が発生しました。" & vbCrLf & strMessage & vbCrLf & strSource & vbCrLf & strTitle, strTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
            Finally
                End
            End Try
        End Sub

        Friend WriteOnly Property TargetForm() As Object
            Set(ByVal value As Object)
                g_objTargetForm = value
            End Set
        End Property

        Friend WriteOnly Property ThisMainForm() As frmJPEG_VIEWER1
            Set(ByVal value As frmJPEG_VIEWER1)
                g_objMainForm = value
            End Set
        End Property

    End Class

End Namespace
