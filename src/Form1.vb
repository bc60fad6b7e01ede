' The form lists the ready drives with their free and total space and lets the user pick an
' install folder and an instance name. It then writes a configuration file and runs a setup
' program with it. Form1_Load fills the grid and the defaults. The folder button and the instance
' ID box update TxtInstDir and LblInstance, which Button2_Click reads later. Every file path is
' built from CurDir, so the working directory must hold CBASE.ini and setup.exe.
Imports System.IO

Public Class Form1
    ''' <summary>
    ''' The drive list is read once, when the form is created, so drives attached after that never
    ''' appear in the grid.
    ''' </summary>
    Dim alldrives As DriveInfo() = DriveInfo.GetDrives()
    Dim d As DriveInfo
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With DGVDrives
            .AllowUserToAddRows = True
            .ColumnCount = 4
            .RowCount = 1
            ' The headings go in as an ordinary data row, not as column headers.
            .Rows.Add("Drive ", "Free Space", "Total Size", "Drive Type")
            For Each d In alldrives

                ' Reading TotalFreeSpace or TotalSize on a drive that is not ready throws, so
                ' those drives are skipped.
                If d.IsReady Then
                    ' Only the letter is kept, so "C:\" shows as "C".
                    .Rows.Add(d.Name.Substring(0, 1), SetBytes(d.TotalFreeSpace), SetBytes(d.TotalSize), d.DriveType)
                End If
            Next
        End With
        ' The default folder sits under Program Files, and Button1 or a manual edit can replace
        ' it.
        TxtInstDir.Text = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\GARRERIO\MSSQLEX14"
        LblInstance.Text = "GARRERIO"
        TxtInstanceID.Text = ""
        DGVDrives.ReadOnly = True

    End Sub
    Private Function calculate_drivesize(ByVal mysize As Decimal) As String
        Dim xGB As Decimal
        calculate_drivesize = Math.Round(mysize, 4)
        calculate_drivesize = Math.Round(Math.Log(Convert.ToDouble(mysize), 2) / 10, 0, MidpointRounding.ToEven) + 1
        Select Case calculate_drivesize
            Case 2

                xGB = Math.Round(Convert.ToDouble(mysize) / 1024, 1)
                calculate_drivesize = Trim(Str(xGB)) & " Bytes"

            Case 3
                xGB = Math.Round(Convert.ToDouble(mysize) / 1048576, 1)

                calculate_drivesize = Trim(Str(xGB)) & " KB"
            Case 4
                xGB = Math.Round(Convert.ToDouble(mysize) / 1073741824, 1)
                calculate_drivesize = Trim(Str(xGB)) & " MB"
            Case 5
                xGB = Math.Round(Convert.ToDouble(mysize) / 1099511627776, 1)
                calculate_drivesize = Trim(Str(xGB)) & " GB"
            Case 6
                xGB = Math.Round(Convert.ToDouble(mysize) / 1125899906842624, 1)
                calculate_drivesize = Trim(Str(xGB)) & " TB"
            Case Else
                xGB = mysize
        End Select


    End Function
    ''' <summary>
    ''' The parameter is untyped, so the comparisons and divisions are late-bound. The largest unit
    ''' whose threshold is reached wins: 500107862016 is below 1099511627776 but at least
    ''' 1073741824, so it shows as "465.76 GB".
    ''' </summary>
    Function SetBytes(ByVal Bytes) As String

        If Bytes >= 1099511627776 Then
            SetBytes = Format(Bytes / 1024 / 1024 / 1024 / 1024, "#0.00") + " TB"
        ElseIf Bytes >= 1073741824 Then
            SetBytes = Format(Bytes / 1024 / 1024 / 1024, "#0.00") + " GB"
        ElseIf Bytes >= 1048576 Then
            SetBytes = Format(Bytes / 1024 / 1024, "#0.00") + " MB"
        ElseIf Bytes >= 1024 Then
            SetBytes = Format(Bytes / 1024, "#0.00") + " KB"
        ElseIf Bytes < 1024 Then
            ' Fix drops any fraction, so 512.7 becomes "512 Bytes".
            SetBytes = Fix(Bytes) & " Bytes"
        Else
            SetBytes = "0 Bytes"
        End If

    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Using fbd As New FolderBrowserDialog

            If fbd.ShowDialog() = Windows.Forms.DialogResult.OK Then
                TxtInstDir.Text = fbd.SelectedPath
            End If
        End Using

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim SetupProgm As String = CurDir()

        Using installiniVar As StreamWriter = New StreamWriter(CurDir() & "\ConfigurationFile.INI")

            Using reader As StreamReader = New StreamReader(CurDir() & "\CBASE.ini")
                Dim ln As String
                ' This first line is read before the loop and is never written to
                ' ConfigurationFile.INI.
                ln = reader.ReadLine


                Do While Not reader.EndOfStream
                    ln = reader.ReadLine

                    ' The tests run in order, and a line gets only the first matching edit.
                    ' Replace swaps every copy of the token on that line. INSTANCENAME and
                    ' INSTANCEID both take the label's text.
                    If ln.Contains("INSTANCENAME") Then
                        ln = Replace(ln, "GARRERIO", LblInstance.Text)

                    ElseIf ln.Contains("INSTANCEID") Then
                        ln = Replace(ln, "GARRERIO", LblInstance.Text)

                    ElseIf ln.Contains("INSTANCEDIR") Then
                        ln = Replace(ln, "PG", TxtInstDir.Text.Trim)

                    ElseIf ln.Contains("INSTALLSHAREDDIR") Then
                        ln = Replace(ln, "PG", TxtInstDir.Text.Trim)

                    ElseIf ln.Contains("SAPWD") Then
                        ' Cancelling the prompt gives an empty string, so the token is replaced
                        ' with nothing.
                        ln = Replace(ln, "ABC", InputBox("Password for the sa account"))

                    End If

                    installiniVar.WriteLine(ln)
                Loop


            End Using
        End Using

        ' ConfigurationFile.INI has already been written by this point, even when setup.exe is
        ' missing.
        If File.Exists(CurDir() & "\setup.exe") Then

            SetupProgm = CurDir() & "\setup.exe"

            Using Batvar As StreamWriter = New StreamWriter(CurDir() & "\install.bat")
                ' The quotes keep a path with spaces intact. The relative config name resolves
                ' against the batch file's working directory.
                SetupProgm = """" & SetupProgm & """" & " /ConfigurationFile=ConfigurationFile.ini"

                Batvar.WriteLine(SetupProgm)

            End Using

            Try
                Dim RetVal

                ' Waiting for the batch file blocks the form until setup exits.
                RetVal = Shell(CurDir() & "\install.bat", vbNormal, True)
                MsgBox("Success .." & RetVal.ToString)

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

        Else
            MsgBox("File not found ... " & CurDir() & "\setup.exe", MsgBoxStyle.Critical)
        End If

    End Sub

    ''' <summary>
    ''' Only a non-blank ID changes the instance name that Button2_Click writes.
    ''' </summary>
    Private Sub TxtInstanceID_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtInstanceID.LostFocus
        If TxtInstanceID.Text.Trim <> "" Then
            ' The box forces upper case, so "sales" becomes "GARRERIOSALES". Clearing the box keeps
            ' the last name shown.
            LblInstance.Text = "GARRERIO" & TxtInstanceID.Text.Trim
        End If

    End Sub

    Private Sub TxtInstanceID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtInstanceID.TextChanged

    End Sub
End Class
