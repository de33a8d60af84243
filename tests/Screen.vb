''' <summary>
''' Answers a message box on the X display the way a user does: xdotool waits for the visible
''' window named Name (a button's text) and clicks it.
''' </summary>
Public Module Screen
    Public Function ClickWhenShown(ByVal Name As String, Optional ByVal X As Integer = 5, Optional ByVal Y As Integer = 5) As Process
        Return WhenShown(Name, "mousemove --window %1 " & X & " " & Y & " click 1")
    End Function

    'Types Text into the focused box of the visible window named Title and presses Enter
    Public Function TypeWhenShown(ByVal Title As String, ByVal Text As String) As Process
        Return WhenShown(Title, "windowfocus --sync %1 sleep 0.5 type --args 1 """ & Text & """ key Return")
    End Function

    'xdotool waits up to a minute for the visible window named Name, then runs Commands on it (%1)
    Private Function WhenShown(ByVal Name As String, ByVal Commands As String) As Process
        Return Process.Start(New ProcessStartInfo("timeout", "60 xdotool search --sync --onlyvisible --name ""^" & Name & "$"" " & Commands) With {.UseShellExecute = False})
    End Function
End Module
