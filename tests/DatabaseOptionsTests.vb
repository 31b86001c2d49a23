''' <summary>
''' Drives the database options form from the main window's menu and checks its record count, file
''' size and path, compaction with and without a backup, and moving the database to another file and
''' back. Each test calls Program.Install, then starts the main form inside a Dialogs scope whose
''' queued answers are taken in order by the file dialogs and Yes/No questions the presses raise.
''' Forms are closed before the scope ends, while the timer that answers dialogs is still running.
''' </summary>
Public Class DatabaseOptionsTests

    ''' <summary>
    ''' A new frmDB opens on each menu click, so taking the last one of that type picks this click's
    ''' form even if an earlier one is still open.
    ''' </summary>
    Private Shared Function OpenOptions(ByVal Main As frmMain) As frmDB
        Main.mitDatabase.PerformClick()
        Return Application.OpenForms.OfType(Of frmDB)().Last()
    End Function

    <Fact>
    Public Sub ShowsFiguresAndCompactsWithBackup()
        Program.Install()
        Dim Lines As String = Path.Combine(Path.GetTempPath(), "many.txt")
        ' With "|" as the separator, each of the 600 lines splits into a stamp name and a run of
        ' 100 "r" characters; the Remarks search below expects all 600 to match "rrr".
        File.WriteAllLines(Lines, Enumerable.Range(1, 600).Select(Function(N) "Stamp " & N & "|" & New String("r"c, 100) & "|"))
        ' The queued path answers the file dialog that btnInOut_File opens.
        Using Said As New Dialogs(Lines)
            Dim Main As frmMain = Program.Start()
            Main.mitImport.PerformClick()
            Dim Import As frmImport = Application.OpenForms.OfType(Of frmImport)().Last()
            Press(Import.btnInOut_File)
            Import.cboInOut_Seperator.SelectedItem = "|"
            For Each Box As CheckBox In Import.pnlInOut.Controls.OfType(Of CheckBox)().Where(Function(Tick) Tick IsNot Import.cbxInOut_Remarks)
                Box.Checked = False
            Next
            Press(Import.btnInOut_Act)
            Import.Close()

            Dim Options As frmDB = OpenOptions(Main)
            Dim Database As String = Program.Folder & "data.sdf"
            Assert.Equal("600", Options.lblDB_Records.Text)
            ' The expected size is the file length in kilobytes, rounded by CInt: a 200,000-byte
            ' file gives 195.3, shown as "195K".
            Assert.Equal(CInt(New FileInfo(Database).Length / 1024) & "K", Options.lblDB_Size.Text)
            Assert.Equal(Database, Options.txtDB_Path.Text)
            Options.cbxDB_Backup.Checked = True
            Press(Options.btnDB_Compact)
            Assert.Equal("Database backed up and compacted successfully!", Said.Last)
            ' The count is read again after compacting, so it must still be 600.
            Assert.Equal("600", Options.lblDB_Records.Text)
            Assert.True(File.Exists(Program.Folder & "bk_data.sdf"))
            ' Searching the remarks after the compaction checks that the text survived the copy.
            Search(Main, "Remarks", "like", "rrr")
            Assert.Equal("600", Main.lblSearch_Found.Text)
            Options.Close()
            Main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub CompactThatFailsIsReported()
        Program.Install()
        Using Said As New Dialogs()
            Dim Main As frmMain = Program.Start()
            ' The test expects a leftover data.sdf.tmp in the program folder to make compaction
            ' fail.
            File.WriteAllText(Program.Folder & "data.sdf.tmp", "left by an earlier run")
            Dim Options As frmDB = OpenOptions(Main)
            Options.cbxDB_Backup.Checked = False
            Press(Options.btnDB_Compact)
            ' The file is removed before the assertions, so a failing one can't leave it behind
            ' for later tests that share the folder.
            File.Delete(Program.Folder & "data.sdf.tmp")
            Assert.Equal("Unable to compact database.", Said.Last)
            ' No records were added in this test, so the count stays "0" after the failed
            ' compaction.
            Assert.Equal("0", Options.lblDB_Records.Text)
            Options.Close()
            Main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub DatabaseMovesToChosenPathAndBack()
        Program.Install()
        Dim Moved As String = Path.Combine(Path.GetTempPath(), "moved.sdf")
        ' Removing moved.sdf first keeps a file from an earlier run out of the move's way.
        File.Delete(Moved)
        Using Said As New Dialogs(Moved)
            Dim Main As frmMain = Program.Start()
            Post("Penny Black", "Great Britain", 0.01, 1840)
            Dim Options As frmDB = OpenOptions(Main)
            Press(Options.btnDB_Path)
            Assert.Equal(Moved, Options.txtDB_Path.Text)
            ' The default file must be gone, so the database was moved rather than copied.
            Assert.False(File.Exists(Program.Folder & "data.sdf"))
            Post("Inverted Jenny", "United States", 24, 1918)
            ' "i" occurs in both "Great Britain" and "United States", so 2 shows that the record
            ' posted after the move went into the moved file.
            Search(Main, "Country", "contains", "i")
            Assert.Equal("2", Main.lblSearch_Found.Text)
            ' The "Yes" is queued before the press because the question appears during it.
            Said.Answer("Yes")
            Press(Options.btnDB_Default)
            Assert.Equal(Program.Folder & "data.sdf", Options.txtDB_Path.Text)
            Assert.False(File.Exists(Moved))
            Assert.Equal("2", Options.lblDB_Records.Text)
            Options.Close()
            Main.Close()
        End Using
    End Sub

End Class
