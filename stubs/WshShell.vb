' Stand-in for the Windows shell's WScript.Shell, which has no COM server under Mono: CreateObject
' finds this class by its ProgId. Only what ENSetup_Win.Create_ShortCut calls: CreateShortcut, and
' a shortcut whose Save writes a text file at its path holding the values set on it.
<System.Runtime.InteropServices.ProgId("WScript.Shell")> _
Public Class WshShell
    Public Function CreateShortcut(ByVal Path As String) As WshShortcut
        Return New WshShortcut(Path)
    End Function
End Class

Public Class WshShortcut
    Private ReadOnly Path As String
    Public TargetPath, WorkingDirectory, IconLocation As String
    Public WindowStyle As Integer

    Friend Sub New(ByVal Path As String)
        Me.Path = Path
    End Sub

    Public Sub Save()
        My.Computer.FileSystem.WriteAllText(Path, "TargetPath=" & TargetPath & vbCrLf & "WorkingDirectory=" & WorkingDirectory & vbCrLf & _
            "WindowStyle=" & WindowStyle & vbCrLf & "IconLocation=" & IconLocation & vbCrLf, False)
    End Sub
End Class
