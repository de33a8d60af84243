' Installs, updates and uninstalls the program under a per-user AlveRix folder in Documents.
' Loading the form shows the version bundled beside the setup executable and the installed
' version, and shows GroupBox1 only when the installed executable exists. Install clears the old
' files, copies the bundled ProgData folder in and writes a shortcut into it. It then moves the
' executable out of ProgData and copies that shortcut to the Desktop, the Start-menu AlveRix
' folder and SendTo. The uninstall handler deletes those same paths. All paths come from the
' fields below, which are built from MyDocuments.
Option Explicit On
Imports System
Imports System.IO
Public Class ENSetup_Win
    Dim ProgName As String = "Encrypted Notes"
    Dim MD As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments
    ''' <summary>
    ''' The path ends in a backslash, so names are appended directly, e.g.
    ''' Documents\AlveRix\Encrypted Notes\Encrypted Notes.exe.
    ''' </summary>
    Dim ProgramPath As String = MD & "\AlveRix\" & ProgName & "\"
    Dim ProgData As String = ProgramPath & "ProgData\"
    Private Sub ENSetup_Win_Load(sender As System.Object, e As System.EventArgs) Handles MyClass.Load
        NewVersion()
        Version()
        If IO.File.Exists(ProgramPath & ProgName & ".exe") Then
            GroupBox1.Visible = True
        Else
            GroupBox1.Visible = False
        End If
    End Sub
    Sub NewVersion()
        Try
            ' This reads the ProgData folder beside the running setup executable. If the read
            ' fails, Label4 keeps its designer text, and Install later reports that text as the
            ' version.
            Label4.Text = My.Computer.FileSystem.ReadAllText(Application.StartupPath & "\ProgData\Version.txt")
        Catch
            MsgBox("The Version File has been deleted.")
        End Try
    End Sub
    Sub Version()
        ' This is the version file of the installed copy, not the bundled one.
        If IO.File.Exists(ProgData & "Version.txt") Then
            Label5.Text = My.Computer.FileSystem.ReadAllText(ProgData & "Version.txt")
        Else
            Label5.Text = "Unavailiable"
        End If
    End Sub
    Private Sub YesBtn_Click(sender As System.Object, e As System.EventArgs) Handles YesBtn.Click
        Install(ProgName, Label4.Text)
    End Sub
    Sub Install(ByVal AppName As String, ByVal Version As String)
        Try
            'Remove previous directory and insert new directory.
            If Directory.Exists(ProgData) Then
                ' CopyDirectory below does not overwrite and throws if a file already exists, so
                ' the old folder is removed first.
                My.Computer.FileSystem.DeleteDirectory(ProgData, FileIO.DeleteDirectoryOption.DeleteAllContents)
            End If
            If IO.File.Exists(ProgramPath & AppName & ".exe") Then
                ' MoveFile below does not overwrite, so an existing executable would make the move
                ' throw.
                My.Computer.FileSystem.DeleteFile(ProgramPath & AppName & ".exe")
            End If
            ' The Start-menu shortcut copy needs this folder. Creating it is harmless when it
            ' already exists.
            My.Computer.FileSystem.CreateDirectory(My.Computer.FileSystem.SpecialDirectories.Programs & "\AlveRix\")
            My.Computer.FileSystem.CopyDirectory(Application.StartupPath & "\ProgData\", ProgData)
            ' The shortcut points at the executable's final location, before the move. It is saved
            ' inside ProgData, then copied out below.
            Create_ShortCut(ProgramPath & AppName & ".exe", ProgData, AppName, ProgramPath, 1, 0)
            ' The CopyFile calls below have no overwrite flag, so any old shortcuts are deleted
            ' first.
            If IO.File.Exists(My.Computer.FileSystem.SpecialDirectories.Desktop & "\" & AppName & ".lnk") Then
                My.Computer.FileSystem.DeleteFile(My.Computer.FileSystem.SpecialDirectories.Desktop & "\" & AppName & ".lnk")
            End If
            If IO.File.Exists(My.Computer.FileSystem.SpecialDirectories.Programs & "\AlveRix\" & AppName & ".lnk") Then
                My.Computer.FileSystem.DeleteFile(My.Computer.FileSystem.SpecialDirectories.Programs & "\AlveRix\" & AppName & ".lnk")
            End If
            My.Computer.FileSystem.MoveFile(ProgData & AppName & ".exe", ProgramPath & AppName & ".exe")
            My.Computer.FileSystem.CopyFile(ProgData & AppName & ".lnk", My.Computer.FileSystem.SpecialDirectories.Desktop & "\" & AppName & ".lnk")
            My.Computer.FileSystem.CopyFile(ProgData & AppName & ".lnk", My.Computer.FileSystem.SpecialDirectories.Programs & "\AlveRix\" & AppName & ".lnk")
            ' This overwrites any existing copy, unlike the shortcut copies above.
            CustomSettings()
            MsgBox(AppName & " " & Version & " Installed!")
            If MsgBox("Do you want to start " & AppName & "?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Process.Start(ProgramPath & AppName & ".exe")
            End If
            ' Both branches exit. A failure partway through leaves the earlier steps in place.
            Application.Exit()
        Catch ex As Exception
            MsgBox("Install Failed.")
            Application.Exit()
        End Try
    End Sub
    Sub CustomSettings()
        ' SendTo is taken as a sibling of Documents: for a Documents folder under a profile, the
        ' parent path plus \Sendto.
        My.Computer.FileSystem.CopyFile(ProgData & "Encrypted Notes.lnk", My.Computer.FileSystem.GetParentPath(MD) & "\Sendto\Encrypt file with Encrypted Notes.lnk", True)
    End Sub
    ''' <summary>
    ''' This late-binds the WScript.Shell COM object and saves ShortCutPath\ShortCutname.lnk with an
    ''' icon location of "target,index". It always returns True, and errors propagate to the
    ''' caller's Catch.
    ''' </summary>
    Function Create_ShortCut(ByVal TargetPath As String, ByVal ShortCutPath As String, ByVal ShortCutname As String, ByVal WorkPath As String, ByVal Window_Style As Integer, ByVal IconNum As Integer)
        Dim Shell As Object
        Dim ln As Object
        Shell = CreateObject("WScript.Shell")
        ln = Shell.CreateShortcut(ShortCutPath & "\" & ShortCutname & ".lnk")
        ln.TargetPath = TargetPath ' name of the  target file.exe
        ln.WorkingDirectory = WorkPath ' folder to start in
        ln.WindowStyle = Window_Style
        ln.IconLocation = TargetPath & "," & IconNum
        ln.Save()
        Return True
    End Function
    Private Sub NoBtn_Click(sender As System.Object, e As System.EventArgs) Handles NoBtn.Click
        Application.Exit()
    End Sub
    Private Sub UninsBtn_Click(sender As System.Object, e As System.EventArgs) Handles UninsBtn.Click
        Try
            If Directory.Exists(ProgramPath) Then
                ' This removes the whole program folder, including ProgData and its version file.
                My.Computer.FileSystem.DeleteDirectory(ProgramPath, FileIO.DeleteDirectoryOption.DeleteAllContents)
            End If
            If IO.File.Exists(My.Computer.FileSystem.SpecialDirectories.Programs & "\AlveRix\" & ProgName & ".lnk") Then
                My.Computer.FileSystem.DeleteFile(My.Computer.FileSystem.SpecialDirectories.Programs & "\AlveRix\" & ProgName & ".lnk")
            End If
            Try
                ' This only succeeds when the folder is empty, so other content under AlveRix
                ' stays. The error is ignored so the uninstall carries on.
                My.Computer.FileSystem.DeleteDirectory(My.Computer.FileSystem.SpecialDirectories.Programs & "\AlveRix\", FileIO.DeleteDirectoryOption.ThrowIfDirectoryNonEmpty)
            Catch
            End Try
            Try
                ' The same empty-only rule applies to the Documents-side AlveRix folder, which is
                ' usually empty once ProgramPath is gone.
                My.Computer.FileSystem.DeleteDirectory(MD & "\AlveRix\", FileIO.DeleteDirectoryOption.ThrowIfDirectoryNonEmpty)
            Catch
            End Try
            If IO.File.Exists(My.Computer.FileSystem.GetParentPath(MD) & "\Sendto\Encrypt file with Encrypted Notes.lnk") Then
                My.Computer.FileSystem.DeleteFile(My.Computer.FileSystem.GetParentPath(MD) & _
                                                  "\Sendto\Encrypt file with Encrypted Notes.lnk")
            End If
            If IO.File.Exists(My.Computer.FileSystem.SpecialDirectories.Desktop & "\" & ProgName & ".lnk") Then
                My.Computer.FileSystem.DeleteFile(My.Computer.FileSystem.SpecialDirectories.Desktop & "\" & ProgName & ".lnk")
            End If
            MsgBox("Uninstall Complete!")
            Application.Exit()

        Catch
            ' Unlike a failed install, the form stays open so the user can retry.
            MsgBox("Uninstall Failed")
        End Try
    End Sub
    Private Sub NoUninsBtn_Click(sender As System.Object, e As System.EventArgs) Handles NoUninsBtn.Click
        Application.Exit()
    End Sub
End Class
