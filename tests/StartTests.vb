''' <summary>
''' Checks a first start in an empty folder: the sample database is made with its lookup lists and
''' "&lt;NA&gt;" rows and the trial notice is shown. It also checks that Exit disposes the main
''' window.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartOnEmptyFolderMakesSampleDatabaseInTrial()
        Program.Install()
        Using Said As New Dialogs()
            Dim Main As frmMain = Program.Start()
            Assert.Equal("You have 30 days remaining to try this software.", Said.Last)
            Assert.True(File.Exists(Program.Folder & "data.sdf"))
            Assert.Equal(11, Main.cboDetails_Group.Items.Count)
            Assert.Equal(11, Main.cboDetails_Type.Items.Count)
            Assert.Equal(7, Main.cboDetails_Condition.Items.Count)
            For Each Table As String In {"tGroup", "tType", "tCondition"}
                ' Each table name gives its id column, so "tGroup" gives "iGroupId", and "<NA>"
                ' must have id 1 in each table.
                Assert.Equal(1, fRetrieveId(Table, "i" & Table.Substring(1) & "Id", "<NA>", "iDescription"))
            Next
            Main.mitAbout.PerformClick()
            Assert.Equal("Trial Version (1.02)", Main.lblAbout.Text)
            Main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ExitClosesMainWindow()
        Program.Install()
        Using New Dialogs()
            Dim Main As frmMain = Program.Start()
            Main.mitExit.PerformClick()
            Assert.True(Main.IsDisposed)
        End Using
    End Sub

End Class
