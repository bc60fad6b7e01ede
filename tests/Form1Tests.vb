<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Each test opens Form1 as the program does, uses its window as a person would, then closes it.
Public Class Form1Tests
    Implements IDisposable

    Private ReadOnly Window As New Form1
    Private ReadOnly StartFolder As String = Environment.CurrentDirectory

    Public Sub New()
        Window.Show()
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Window.Close()
        Environment.CurrentDirectory = StartFolder
    End Sub

    ' Makes a new working folder holding the named files from beside the tests, and works in it.
    Private Function WorkingFolder(ParamArray files As String()) As String
        Dim folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        For Each name In files
            File.Copy(Path.Combine(StartFolder, name), Path.Combine(folder, name))
        Next
        Environment.CurrentDirectory = folder
        Return folder
    End Function

    Private Function Box(name As String) As Control
        Return Window.Controls(name)
    End Function

    ' The middle of a control on the screen, as xdotool takes it.
    Private Function Middle(name As String) As String
        Dim c = Box(name)
        Dim p = c.PointToScreen(New Drawing.Point(c.Width \ 2, c.Height \ 2))
        Return p.X & " " & p.Y
    End Function

    ' Uses the mouse and keyboard through the X server, as a person would, then lets the window take
    ' what was done.
    Private Sub User(xdotool As String)
        Process.Start("xdotool", xdotool).WaitForExit()
        For i = 1 To 10
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Next
    End Sub

    ' Clicks into the Instance ID box, presses the keys there, then clicks away from it.
    Private Sub EnterInstanceID(keys As String)
        User("mousemove " & Middle("TxtInstanceID") & " click 1 " & keys)
        User("mousemove " & Middle("TxtInstDir") & " click 1")
    End Sub

    ' Clicks a button whose handler opens modal dialogs, and answers each from inside its own message
    ' loop: Answer gets the open dialog and closes it. Returns once the click is handled.
    Private Sub ClickAndAnswer(button As String, answer As Action(Of Form))
        Dim waiter As New Timer With {.Interval = 100}
        AddHandler waiter.Tick, Sub()
                                    Dim dialog = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(o) o IsNot Window AndAlso o.Visible)
                                    If dialog IsNot Nothing Then answer(dialog)
                                End Sub
        waiter.Start()
        CType(Box(button), Button).PerformClick()
        waiter.Stop()
    End Sub

    ' Clicks Install, enters the password where it is asked for, and returns the text of the message
    ' box once it is answered with OK. Mono draws that text rather than showing it in a control, so it
    ' is read from the box.
    Private Function Install(password As String) As String
        Dim text As String = Nothing
        ClickAndAnswer("Button2", Sub(box)
                                      Dim prompt = box.Controls.OfType(Of TextBox).SingleOrDefault()
                                      If prompt Is Nothing Then
                                          text = box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box)
                                          box.Controls.OfType(Of Button).Single().PerformClick()
                                      Else
                                          prompt.Text = password
                                          box.Controls.OfType(Of Button).Single(Function(b) b.Text = "OK").PerformClick()
                                      End If
                                  End Sub)
        Return text
    End Function

    <Fact>
    Public Sub OpeningListsTheReadyDrivesUnderATitlesRow()
        Dim ready = DriveInfo.GetDrives().Where(Function(d) d.IsReady).ToArray()
        Dim rows = CType(Box("DGVDrives"), DataGridView).Rows
        Assert.Equal({"Drive ", "Free Space", "Total Size", "Drive Type"}, rows(0).Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value))
        ' The last row is the grid's empty row for a new entry.
        Assert.Equal(ready.Length + 2, rows.Count)
        For i = 0 To ready.Length - 1
            Dim cells = rows(i + 1).Cells
            Assert.Equal(ready(i).Name.Substring(0, 1), cells(0).Value)
            Assert.Equal(Window.SetBytes(ready(i).TotalFreeSpace), cells(1).Value)
            Assert.Equal(Window.SetBytes(ready(i).TotalSize), cells(2).Value)
            Assert.Equal(ready(i).DriveType, cells(3).Value)
        Next
        Assert.EndsWith("\GARRERIO\MSSQLEX14", Box("TxtInstDir").Text)
        Assert.Equal("GARRERIO", Box("LblInstance").Text)
    End Sub

    <Fact>
    Public Sub SetBytesStepsBy1024WithTwoDecimals()
        Assert.Equal("0 Bytes", Window.SetBytes(0))
        Assert.Equal("1023 Bytes", Window.SetBytes(1023))
        Assert.Equal("1.00 KB", Window.SetBytes(1024))
        Assert.Equal("1.50 MB", Window.SetBytes(1572864))
        Assert.Equal("1.50 GB", Window.SetBytes(1610612736))
        Assert.Equal("1024.00 GB", Window.SetBytes(1099511627775))
        Assert.Equal("1.00 TB", Window.SetBytes(1099511627776))
    End Sub

    <Fact>
    Public Sub LeavingTheInstanceBoxNamesTheInstance()
        EnterInstanceID("type sales")
        Assert.Equal("GARRERIOSALES", Box("LblInstance").Text)

        EnterInstanceID("key ctrl+a BackSpace")
        Assert.Equal("", Box("TxtInstanceID").Text)
        Assert.Equal("GARRERIOSALES", Box("LblInstance").Text)
    End Sub

    <Fact>
    Public Sub BrowseTakesTheFolderConfirmedWithOk()
        Dim before = Box("TxtInstDir").Text
        Dim choose = Function(confirm As String) _
            Sub(dialog As Form)
                Dim folders = dialog.Controls.OfType(Of TreeView).Single()
                folders.SelectedNode = folders.Nodes(0).Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = "Personal")
                dialog.Controls.OfType(Of Button).Single(Function(b) b.Text = confirm).PerformClick()
            End Sub

        ClickAndAnswer("Button1", choose("Cancel"))
        Assert.Equal(before, Box("TxtInstDir").Text)

        ClickAndAnswer("Button1", choose("OK"))
        Assert.Equal(Environment.GetFolderPath(Environment.SpecialFolder.Personal), Box("TxtInstDir").Text)
    End Sub

    <Fact>
    Public Sub InstallWithoutSetupWritesTheConfigurationAndSaysSetupIsMissing()
        Dim folder = WorkingFolder("CBASE.ini")
        EnterInstanceID("type sales")
        Assert.Equal("File not found ... " & folder & "\setup.exe", Install("Pa55word!"))
        Dim directory = """" & Box("TxtInstDir").Text & """"
        Assert.Equal({"[OPTIONS]", "ACTION=""Install""", "FEATURES=SQLENGINE", "INSTANCENAME=""GARRERIOSALES""", "INSTANCEID=""GARRERIOSALES""",
                      "INSTANCEDIR=" & directory, "INSTALLSHAREDDIR=" & directory, "SAPWD=""Pa55word!"""}, File.ReadAllLines(Path.Combine(folder, "ConfigurationFile.INI")))
        Assert.False(File.Exists(Path.Combine(folder, "install.bat")))
    End Sub

    <Fact>
    Public Sub InstallRunsSetupOnTheConfiguration()
        Dim folder = WorkingFolder("CBASE.ini", "setup.exe")
        Assert.Equal("Success ..0", Install("Pa55word!"))
        Assert.Equal({"""" & folder & "\setup.exe"" /ConfigurationFile=ConfigurationFile.ini"}, File.ReadAllLines(Path.Combine(folder, "install.bat")))
        ' The setup stand-in keeps the settings it read in Summary.txt.
        Assert.Equal(File.ReadAllLines(Path.Combine(folder, "ConfigurationFile.INI")).Skip(1), File.ReadAllLines(Path.Combine(folder, "Summary.txt")))
    End Sub
End Class
