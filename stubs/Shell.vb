' Stand-in for Visual Basic's Shell off Windows, where Mono's Shell cannot start a batch file: it
' does what Windows' command interpreter does with the batch, handing each line to Interaction.Shell,
' and returns what that returns.
Module BatchShell
    Function Shell(PathName As String, Optional Style As AppWinStyle = AppWinStyle.MinimizedFocus, Optional Wait As Boolean = False, Optional Timeout As Integer = -1) As Integer
        For Each line In IO.File.ReadAllLines(PathName)
            If line.Trim <> "" Then Shell = Interaction.Shell(line, Style, Wait, Timeout)
        Next
    End Function
End Module
