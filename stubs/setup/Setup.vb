' Stand-in for the database server's setup program, which can't be had here. It takes
' /ConfigurationFile=NAME, relative to its working folder, reads that file and prints its settings,
' keeping them in Summary.txt there as setup keeps its summary log. Without the argument or the file
' it exits with 1.
Module Setup
    Function Main(args As String()) As Integer
        Const Argument = "/ConfigurationFile="
        Dim wanted = args.Where(Function(a) a.StartsWith(Argument, StringComparison.OrdinalIgnoreCase)).Select(Function(a) Path.GetFullPath(a.Substring(Argument.Length))).FirstOrDefault()
        ' As on Windows, the case of the file's name does not matter.
        Dim found = If(wanted Is Nothing, Nothing, Directory.GetFiles(Path.GetDirectoryName(wanted)).FirstOrDefault(Function(f) String.Equals(f, wanted, StringComparison.OrdinalIgnoreCase)))
        If found Is Nothing Then
            Console.Error.WriteLine("setup: no configuration file: " & String.Join(" ", args))
            Return 1
        End If
        Dim settings = File.ReadAllLines(found).Where(Function(l) l.Contains("=")).ToArray()
        For Each setting In settings
            Console.WriteLine(setting)
        Next
        File.WriteAllLines("Summary.txt", settings)
        Return 0
    End Function
End Module
