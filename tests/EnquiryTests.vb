Imports System.Reflection

''' <summary>
''' Checks the enquiry presets, stepping through results in view mode, and exporting, on the records
''' StartWithStamps provides; the assertions take these to be Penny Black (1840) and Queen's Head
''' (1901) from Great Britain and Inverted Jenny (1918) from the United States.
''' </summary>
Public Class EnquiryTests

    ''' <summary>
    ''' Control.OnClick is protected, so reflection invokes it to run the grid's Click handling on
    ''' the chosen row, as a user's tap would.
    ''' </summary>
    Private Shared Sub ClickRow(ByVal Main As frmMain, ByVal Row As Integer)
        Main.dgdEnquire.CurrentRowIndex = Row
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Main.dgdEnquire, {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub PresetsFindTheirRecordsAndRowClickLoadsOne()
        Using Said As New Dialogs()
            Dim Main As frmMain = StartWithStamps()
            Main.mitEnquire.PerformClick()
            ' Each pair is a preset and the title expected in the first cell of its first row.
            For Each Preset As String() In {({"Highest Face Value", "Inverted Jenny"}), ({"Highest Market Value", "Penny Black"}),
                                            ({"Highest Cost Value", "Penny Black"}), ({"Oldest Catalog Year", "Penny Black"}),
                                            ({"Newest Records", "Penny Black"})}
                Main.cboEnquire_Type.SelectedItem = Preset(0)
                Press(Main.btnEnquire_Type)
                Assert.Equal(Preset(1), Main.dgdEnquire(0, 0))
            Next
            ' The last preset, Newest Records, lists all three stamps.
            Assert.Equal("3", Main.lblSearch_Found.Text)
            ' In the Newest Records order, row 2 is Inverted Jenny, whose record id is 3.
            ClickRow(Main, 2)
            Assert.Equal("Inverted Jenny", Main.txtDetails_Title.Text)
            Assert.Equal("United States", Main.txtDetails_Country.Text)
            Assert.Equal("24.00", Main.txtDetails_Face.Text)
            Assert.Equal(3, gvRecordId)

            Search(Main, "Country", "equal", "Great Britain")
            Post("Two Penny Blue", "Great Britain", 0.02, 1840)
            Press(Main.btnEnquire_Refresh)
            ' Great Britain now matches 3 of the 4 stamps, so 3 shows that Refresh reruns the last
            ' search and picks up the new stamp.
            Assert.Equal("3", Main.lblSearch_Found.Text)
            ' Distinct folds repeated messages, and "Record updated" notices are set aside, so the
            ' trial notice must be the only other thing said.
            Assert.Equal({"You have 30 days remaining to try this software."}, Said.Said.Distinct().Where(Function(Text) Not Text.StartsWith("Record updated")))
            Main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ViewStepsThroughResultsAndStopsAtTheEnds()
        Using Said As New Dialogs()
            Dim Main As frmMain = StartWithStamps()
            Main.cboSearch_Order.SelectedItem = "Year"
            ' Every year is above 0, so all three stamps are found, ordered 1840, 1901, 1918.
            Search(Main, "Year", "greater", "0")
            Main.mitView.PerformClick()
            ' Before any row is loaded, Prior leaves the details blank.
            Press(Main.btnView_prior)
            Assert.Equal("", Main.txtDetails_Title.Text)
            Press(Main.btnView_End)
            Assert.Equal("Inverted Jenny", Main.txtDetails_Title.Text)
            ' Next on the last row stays there, at index 2.
            Press(Main.btnView_Next)
            Assert.Equal(2, Main.dgdEnquire.CurrentRowIndex)
            Press(Main.btnView_prior)
            Assert.Equal("Queen's Head", Main.txtDetails_Title.Text)
            Press(Main.btnView_Start)
            Assert.Equal("Penny Black", Main.txtDetails_Title.Text)
            ' Prior on the first row stays at index 0.
            Press(Main.btnView_prior)
            Assert.Equal(0, Main.dgdEnquire.CurrentRowIndex)
            Press(Main.btnView_Next)
            Assert.Equal("Queen's Head", Main.txtDetails_Title.Text)
            Assert.Equal("1901", Main.txtDetails_Year.Text)
            ' No stamp costs 1,000, so the search reports nothing found, and the navigation
            ' presses after it must run on empty results without failing.
            Search(Main, "Cost", "equal", "1,000")
            Assert.Equal("No records found.", Said.Last)
            Press(Main.btnView_Start)
            Press(Main.btnView_End)
            Press(Main.btnView_Next)
            Main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ExportWritesResultsOrTheCurrentRecord()
        Dim Results As String = Path.Combine(Path.GetTempPath(), "results.txt")
        Dim One As String = Path.Combine(Path.GetTempPath(), "one.txt")
        ' Old output is deleted, so the files read below can only come from this run.
        File.Delete(Results)
        File.Delete(One)
        Using Said As New Dialogs()
            Dim Main As frmMain = StartWithStamps()
            Search(Main, "Country", "equal", "Great Britain")
            Main.mitEnquire.PerformClick()
            Said.Answer(Results)
            Press(Main.btnEnquire_Export)
            Assert.Equal("File exported successfully.", Said.Last)
            Dim Lines As String() = File.ReadAllLines(Results)
            ' A header line plus the two British stamps.
            Assert.Equal(3, Lines.Length)
            Assert.StartsWith("Description,Country,Type,Condition,Group,Hinged,Gum,Cancellation,Colour,Faults,Face_Value,", Lines(0))
            ' Unset list fields export as "<NA>" and unset text fields as empty, with face value
            ' 0.01 written as "0.01".
            Assert.Equal("Penny Black,Great Britain,<NA>,<NA>,<NA>,,,,,,0.01,0,0,0,0,,1840,,,,1,", Lines(1))
            Assert.StartsWith("Queen's Head,", Lines(2))

            Main.mitView.PerformClick()
            Press(Main.btnView_End)
            Said.Answer(One)
            ' The view export writes only the current record, Queen's Head after End, so the file
            ' holds the header and one line.
            Press(Main.btnView_Export)
            Lines = File.ReadAllLines(One)
            Assert.Equal(2, Lines.Length)
            Assert.StartsWith("Queen's Head,Great Britain,", Lines(1))
            Main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ExportWithNothingFoundSaysSo()
        Using Said As New Dialogs()
            Dim Main As frmMain = StartWithStamps()
            Search(Main, "Country", "equal", "France")
            ' No path is queued, so a file dialog would be cancelled; both buttons are instead
            ' expected to report that there is nothing to export.
            Press(Main.btnEnquire_Export)
            Assert.Equal("No records to export.", Said.Last)
            Press(Main.btnView_Export)
            Assert.Equal("No records to export.", Said.Last)
            Main.Close()
        End Using
    End Sub

End Class
