' Stand-in for the Windows Script Host object library (IWshRuntimeLibrary), which is COM and is
' not on Mono. Only what the program calls is here: WshShellClass.CreateShortcut and the
' shortcut's TargetPath, WorkingDirectory, WindowStyle, Description, IconLocation and Save.
' A shortcut is kept in a plain text file of this stand-in's own, one "name=value" line for each
' property. CreateShortcut hands the program a real COM object (a managed shortcut exposed
' through its COM interface and wrapped again), so Marshal.ReleaseComObject works on it.
Imports System.Collections.Generic
Imports System.IO
Imports System.Runtime.InteropServices

''' <summary>
''' A shortcut file: its target and how the target is started.
''' </summary>
<ComImport(), Guid("70d9d246-9185-4241-b229-3b4977a35e86"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)>
Public Interface IWshShortcut
    Property TargetPath As String
    WriteOnly Property WorkingDirectory As String
    WriteOnly Property WindowStyle As Integer
    WriteOnly Property Description As String
    WriteOnly Property IconLocation As String
    Sub Save()
End Interface

Public Class WshShellClass

    ''' <summary>
    ''' Opens the shortcut stored at strPathLink, reading its properties, or makes a new one that
    ''' Save writes there.
    ''' </summary>
    Public Function CreateShortcut(ByVal strPathLink As String) As Object
        Dim ptrShortcut As IntPtr = Marshal.GetComInterfaceForObject(New WshShortcut(strPathLink), GetType(IWshShortcut))
        Try
            Return Marshal.GetTypedObjectForIUnknown(ptrShortcut, GetType(WshShortcutObject))
        Finally
            Marshal.Release(ptrShortcut)
        End Try
    End Function

End Class

''' <summary>
''' The COM wrapper class that the program receives; its calls go through IWshShortcut.
''' </summary>
<ComImport(), Guid("f11d6b2d-5e9c-41de-8d21-3f213113818d")>
Friend Class WshShortcutObject
End Class

Friend Class WshShortcut
    Implements IWshShortcut

    Private ReadOnly g_strPathLink As String
    Private ReadOnly g_dicValue As New Dictionary(Of String, String)

    Friend Sub New(ByVal strPathLink As String)
        g_strPathLink = strPathLink
        If File.Exists(strPathLink) Then
            For Each strLine As String In File.ReadAllLines(strPathLink)
                Dim ixEqual As Integer = strLine.IndexOf("="c)
                If ixEqual > 0 Then g_dicValue(strLine.Substring(0, ixEqual)) = strLine.Substring(ixEqual + 1)
            Next
        End If
    End Sub

    Private Property Value(ByVal strName As String) As String
        Get
            Dim strValue As String = String.Empty
            g_dicValue.TryGetValue(strName, strValue)
            Return strValue
        End Get
        Set(ByVal strValue As String)
            g_dicValue(strName) = strValue
        End Set
    End Property

    Public Property TargetPath As String Implements IWshShortcut.TargetPath
        Get
            Return Value("TargetPath")
        End Get
        Set(ByVal strValue As String)
            Value("TargetPath") = strValue
        End Set
    End Property

    Public WriteOnly Property WorkingDirectory As String Implements IWshShortcut.WorkingDirectory
        Set(ByVal strValue As String)
            Value("WorkingDirectory") = strValue
        End Set
    End Property

    Public WriteOnly Property WindowStyle As Integer Implements IWshShortcut.WindowStyle
        Set(ByVal intValue As Integer)
            Value("WindowStyle") = intValue.ToString()
        End Set
    End Property

    Public WriteOnly Property Description As String Implements IWshShortcut.Description
        Set(ByVal strValue As String)
            Value("Description") = strValue
        End Set
    End Property

    Public WriteOnly Property IconLocation As String Implements IWshShortcut.IconLocation
        Set(ByVal strValue As String)
            Value("IconLocation") = strValue
        End Set
    End Property

    Public Sub Save() Implements IWshShortcut.Save
        Dim lstLine As New List(Of String)
        For Each kvpValue As KeyValuePair(Of String, String) In g_dicValue
            lstLine.Add(kvpValue.Key & "=" & kvpValue.Value)
        Next
        File.WriteAllLines(g_strPathLink, lstLine)
    End Sub

End Class
