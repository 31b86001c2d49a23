''' <summary>
''' Tests the Search panel on the three stamps posted by StartWithStamps. It covers up to three
''' criteria, each a field, a comparison and a text, along with the sort order, Cancel, and the
''' refusals for incomplete or mismatched criteria. Results are read from the Enquire grid and from
''' the found-count label.
''' </summary>
Public Class SearchTests

    Private Shared Function Titles(ByVal Main As frmMain) As String()
        ' Reads column 0 of the Enquire grid for as many rows as lblSearch_Found shows, so a count
        ' of "0" gives an empty array.
        Return Enumerable.Range(0, CInt(Main.lblSearch_Found.Text)).Select(Function(Row) CStr(Main.dgdEnquire(Row, 0))).ToArray()
    End Function

    <Fact>
    Public Sub SearchOnTwoCriteriaSortedThenClear()
        Using Said As New Dialogs()
            Dim Main As frmMain = StartWithStamps()
            ' The second criterion is set before Search, which fills only the first, so both apply
            ' together. British stamps with a face value over 1 leave only "Queen's Head", whose
            ' face value is 5.
            Main.cboSearch_Fields2.SelectedItem = "Face_Value"
            Main.cboSearch_Type2.SelectedItem = "greater"
            Main.txtSearch_Text2.Text = "1"
            Main.cboSearch_Order.SelectedItem = "Year"
            Search(Main, "Country", "contains", "Brit")
            Assert.Equal({"Queen's Head"}, Titles(Main))
            Main.txtSearch_Text2.Text = ""
            ' Index 0 with an empty text switches the second criterion off.
            Main.cboSearch_Fields2.SelectedIndex = 0
            Main.cboSearch_Order.SelectedItem = "Face_Value"
            ' Ordered by face value: 0.01, 5, then 24.
            Search(Main, "Year", "greater", "1800")
            Assert.Equal({"Penny Black", "Queen's Head", "Inverted Jenny"}, Titles(Main))
            ' Cancel empties the results and resets the criteria and the sort order.
            Press(Main.btnSearch_Cancel)
            Assert.Equal("0", Main.lblSearch_Found.Text)
            Assert.Equal(0, dtRecords.Rows.Count)
            Assert.Equal("", Main.txtSearch_Text1.Text)
            Assert.Equal("Description", Main.cboSearch_Order.Text)
            Main.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Each case pairs field indexes, texts and a comparison index with the message expected. The
    ''' cases cover a field with no text, a text with no field, a non-numeric value for a numeric
    ''' field, and contains or like on a numeric field, each checked for criteria 1 to 3.
    ''' </summary>
    <Theory>
    <InlineData(0, "", 0, "", 0, "", 0, "", "Select field to search on (1).")>
    <InlineData(7, "", 0, "", 0, "", 0, "", "Enter search criteria (1).")>
    <InlineData(7, "x", 0, "x", 0, "", 0, "", "Select field to search on (2).")>
    <InlineData(7, "x", 7, "", 0, "", 0, "", "Enter search criteria (2).")>
    <InlineData(7, "x", 0, "", 0, "x", 0, "", "Select field to search on (3).")>
    <InlineData(7, "x", 0, "", 7, "", 0, "", "Enter search criteria (3).")>
    <InlineData(5, "x", 0, "", 0, "", 1, "", "search criteria must be a numeric value (1).")>
    <InlineData(7, "x", 8, "x", 0, "", 1, "", "search criteria must be a numeric value (2).")>
    <InlineData(7, "x", 0, "", 19, "x", 1, "", "search criteria must be a numeric value (3).")>
    <InlineData(13, "1", 0, "", 0, "", 0, "", "[Contain, Like, Not Like] cannot be used with numeric searches.")>
    <InlineData(7, "x", 14, "1", 0, "", 1, "like", "[Contain, Like, Not Like] cannot be used with numeric searches.")>
    <InlineData(7, "x", 0, "", 15, "1", 1, "not like", "[Contain, Like, Not Like] cannot be used with numeric searches.")>
    Public Sub SearchRefusesIncompleteCriteria(ByVal Field1 As Integer, ByVal Text1 As String, ByVal Field2 As Integer, ByVal Text2 As String,
                                               ByVal Field3 As Integer, ByVal Text3 As String, ByVal Type As Integer, ByVal Type23 As String, ByVal Message As String)
        Using Said As New Dialogs()
            Dim Main As frmMain = StartWithStamps()
            Main.cboSearch_Fields1.SelectedIndex = Field1
            Main.txtSearch_Text1.Text = Text1
            Main.cboSearch_Type1.SelectedIndex = Type
            Main.cboSearch_Fields2.SelectedIndex = Field2
            Main.txtSearch_Text2.Text = Text2
            Main.cboSearch_Fields3.SelectedIndex = Field3
            Main.txtSearch_Text3.Text = Text3
            ' Type23 sets the second and third comparisons by name, so the "like" and "not like"
            ' cases reach the numeric check on those rows.
            If Type23 <> "" Then
                Main.cboSearch_Type2.SelectedItem = Type23
                Main.cboSearch_Type3.SelectedItem = Type23
            End If
            Press(Main.btnSearch_Search)
            Assert.Equal(Message, Said.Last)
            ' A refused search shows no results.
            Assert.Equal("0", Main.lblSearch_Found.Text)
            Main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub SearchTakesApostrophesAndNumbersAndMayFindNothing()
        Using Said As New Dialogs()
            Dim Main As frmMain = StartWithStamps()
            ' The apostrophe in the text still finds the match.
            Search(Main, "Description", "contains", "Queen's")
            Assert.Equal({"Queen's Head"}, Titles(Main))
            ' 1840 and 1901 are below 1905, and 1918 is not.
            Search(Main, "Year", "less", "1905")
            Assert.Equal({"Penny Black", "Queen's Head"}, Titles(Main))
            ' "like" with the plain text "Jenny" matches no title, and the earlier results are
            ' cleared.
            Search(Main, "Description", "like", "Jenny")
            Assert.Equal("0", Main.lblSearch_Found.Text)
            Assert.Equal(0, dtRecords.Rows.Count)
            Main.Close()
        End Using
    End Sub

End Class
