''' <summary>
''' Covers registration and the trial period. A wrong serial leaves the trial in place. A database
''' backdated past 30 days makes start close the window when no valid serial is given. A database
''' moved with SetPath is opened from its new place at the next start.
''' </summary>
Public Class TrialTests

    <Fact>
    Public Sub WrongSerialIsRefusedAndTrialStays()
        Program.Install()
        Using Said As New Dialogs("123-456-789")
            Dim Main As frmMain = Program.Start()
            Main.mitAbout.PerformClick()
            Press(Main.btn_Registration)
            ' Skip(1) passes over the trial notice, leaving the serial prompt and its refusal.
            Assert.Equal({"Serial No.", "Incorrect serial No."}, Said.Said.Skip(1))
            Assert.Equal("Trial Version (1.02)", Main.lblAbout.Text)
            Assert.True(Main.btn_Registration.Visible)
            Assert.Equal("", GetVersion())
            Main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ExpiredTrialClosesWithoutSerial()
        Program.Install()
        ' The answers are queued for the prompts raised across both starts below.
        Using Said As New Dialogs("No", "Yes", "123-456-789")
            Program.Start().Close()
            Dim Database As String = Program.Folder & "data.sdf"
            ' Backdating both times by 31 days puts the file past the 30-day trial.
            File.SetCreationTime(Database, Now.AddDays(-31))
            File.SetLastWriteTime(Database, Now.AddDays(-31))
            Dim Main As frmMain = Program.Start()
            Assert.StartsWith("Trial period has expired.", Said.Last)
            ' DoEvents lets the pending close run before IsDisposed is checked.
            Application.DoEvents()
            Assert.True(Main.IsDisposed)
            ' The second start gets the serial answer, which is refused, and the window closes
            ' again.
            Main = Program.Start()
            Assert.Equal("Incorrect Serial No.", Said.Last)
            Application.DoEvents()
            Assert.True(Main.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub MovedDatabaseIsOpenedAtNextStart()
        Program.Install()
        Dim Moved As String = Path.Combine(Path.GetTempPath(), "kept.sdf")
        File.Delete(Moved)
        Using Said As New Dialogs()
            Dim Main As frmMain = Program.Start()
            Post("Penny Black", "Great Britain", 0.01, 1840)
            ' SetPath moves the open database, and the next start opens it from there.
            Assert.True(SetPath(Moved))
            Main.Close()
            Main = Program.Start()
            Assert.Equal(Moved, gvCurrentDatabase)
            Assert.Equal(1, Records())
            ' Nothing is left behind in the program's folder after the move.
            Assert.False(File.Exists(Program.Folder & "data.sdf"))
            Main.Close()
        End Using
    End Sub

End Class
