Imports System.IO
Imports Xunit

''' <summary>
''' Each test gets its own scratch folder, and a home folder inside it that the setup sees as HOME.
''' </summary>
Public Class SetupTests
    Private ReadOnly Folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    Private ReadOnly Home As String = Directory.CreateDirectory(Path.Combine(Folder, "home")).FullName

    'The setup's own build, with ProgData beside it, run under Mono with the scratch home as Documents
    Private Function StartSetup() As Process
        ' Swapping the tests/bin part for the setup project's src/bin keeps the rest of the build
        ' path, so both builds must use the same layout below bin.
        Dim SetupDir As String = AppDomain.CurrentDomain.BaseDirectory.Replace(Path.Combine("tests", "bin"), Path.Combine("002_EncryptedNotesSetup", "src", "bin"))
        Dim Start As New ProcessStartInfo("mono", """" & Path.Combine(SetupDir, "EncryptedNotesSetup.exe") & """") With {.UseShellExecute = False}
        Start.EnvironmentVariables("HOME") = Home
        Return Process.Start(Start)
    End Function

    <Fact>
    Public Sub InstallLaysOutProgramAndShortcutsAndUninstallRemovesThem()
        Dim Installed As String = Path.Combine(Home, "AlveRix", "Encrypted Notes")
        ' The Send To shortcut is expected in Folder, beside home rather than inside it.
        Dim Shortcuts As String() = {Path.Combine(Home, "Desktop", "Encrypted Notes.lnk"),
                                     Path.Combine(Home, ".local", "share", "applications", "AlveRix", "Encrypted Notes.lnk"),
                                     Path.Combine(Folder, "Sendto", "Encrypt file with Encrypted Notes.lnk")}
        Using Setup As Process = StartSetup()
            Screen.ClickWhenShown("Yes").WaitForExit()
            ' Install has laid everything out by the time it reports "Installed!".
            Screen.ClickWhenShown("OK").WaitForExit()
            ' The setup is killed instead of waited on. The files are checked only after it is
            ' gone.
            Setup.Kill()
        End Using
        Assert.True(File.Exists(Path.Combine(Installed, "Encrypted Notes.exe")))
        Assert.True(File.Exists(Path.Combine(Installed, "ProgData", "Version.txt")))
        For Each Shortcut As String In Shortcuts
            ' The shortcut file holds the TargetPath line written by Save. Its path joins Home
            ' with backslashes, as the setup builds it.
            Assert.Contains("TargetPath=" & Home & "\AlveRix\Encrypted Notes\Encrypted Notes.exe", File.ReadAllText(Shortcut))
        Next

        Using Setup As Process = StartSetup()
            ' The Uninstall box shows only when the program is installed; its Yes button is at (9, 52).
            Screen.ClickWhenShown("Uninstall", 20, 60).WaitForExit()
            Screen.ClickWhenShown("OK").WaitForExit()
            ' Uninstall must end the setup by itself within 30 seconds.
            Assert.True(Setup.WaitForExit(30000))
        End Using
        Assert.False(Directory.Exists(Installed))
        ' None of the three shortcut files may remain.
        Assert.False(Shortcuts.Any(AddressOf File.Exists))
    End Sub
End Class
