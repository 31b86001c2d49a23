''' <summary>
''' Covers the Posting panel. It tests entering a record field by field and the checks Update makes
''' before saving. It also tests editing, cancelling, duplicating and deleting a found record, and
''' attaching and clearing a picture. Records are found through the Search panel and loaded into the
''' detail fields with View's Start or End button, which sets the record the Posting buttons act on.
''' Prompts are answered through the Dialogs object and read back from it, and Records counts what
''' was written.
''' </summary>
Public Class PostingTests

    ''' <summary>
    ''' A 4 by 3 picture to browse for.
    ''' </summary>
    Private Shared Function NewPicture() As String
        ' Every call rewrites the same temp file, and its 4 by 3 size lets a test tell that the
        ' loaded image came from this file.
        Dim Picture As String = Path.Combine(Path.GetTempPath(), "stamp.png")
        Using Image As New Bitmap(4, 3)
            Image.Save(Picture)
        End Using
        Return Picture
    End Function

    <Fact>
    Public Sub InsertedRecordComesBackWithEveryField()
        Program.Install()
        Dim Picture As String = NewPicture()
        Using Said As New Dialogs()
            Dim Main As frmMain = Program.Start()
            Main.mitPost.PerformClick()
            Press(Main.btnInput_Insert)
            Main.txtDetails_Title.Text = "Penny Black"
            Main.txtDetails_Country.Text = "Great Britain"
            Main.cboDetails_Type.SelectedItem = "Regular"
            Main.cboDetails_Condition.SelectedItem = "Fine"
            Main.cboDetails_Group.SelectedItem = "Block"
            Main.cboDetails_Hinged.SelectedItem = "Lightly"
            Main.cboDetails_Gum.SelectedItem = "Original"
            Main.cboDetails_Cancel.SelectedItem = "Used Lightly"
            Main.txtDetails_Colour.Text = "Black"
            Main.txtDetails_Faults.Text = "Thin"
            Main.txtDetails_Face.Text = "0.01"
            Main.txtDetails_Market.Text = "250.5"
            Main.txtDetails_Cost.Text = "120"
            Main.txtDetails_Purchased.Text = "1999"
            Main.txtDetails_Quantity.Text = "2"
            Main.txtDetails_Catalog.Text = "SG 1 Plate 6"
            Main.txtDetails_Year.Text = "1840"
            Main.txtDetails_Topic.Text = "Royalty"
            Main.txtDetails_Remarks.Text = "Four margins"
            ' Brings up the tab that holds Browse and the picture.
            Main.tclDetails.SelectedIndex = 3
            ' The path is queued so the prompt opened by Browse receives it.
            Said.Answer(Picture)
            Press(Main.btnDetails_Browse)
            Assert.Equal(Picture, Main.txtDetails_Path.Text)
            Press(Main.btnInput_Update)
            Assert.Equal("Record updated successfully!", Said.Last)

            Main.mitSearch.PerformClick()
            Main.cboSearch_Fields1.SelectedItem = "Description"
            Main.cboSearch_Type1.SelectedItem = "equal"
            Main.txtSearch_Text1.Text = "Penny Black"
            Press(Main.btnSearch_Search)
            Assert.Equal("1", Main.lblSearch_Found.Text)
            Main.mitView.PerformClick()
            Press(Main.btnView_Start)
            ' Market and cost come back with two decimals (250.5 as 250.50, 120 as 120.00), while
            ' face shows 0.01 as typed.
            Assert.Equal({"Penny Black", "Great Britain", "Regular", "Fine", "Block", "Lightly", "Original", "Used Lightly",
                          "Black", "Thin", "0.01", "250.50", "120.00", "1999", "2", "SG 1 Plate 6", "1840", "Royalty", "Four margins", Picture},
                         {Main.txtDetails_Title.Text, Main.txtDetails_Country.Text, Main.cboDetails_Type.Text, Main.cboDetails_Condition.Text,
                          Main.cboDetails_Group.Text, Main.cboDetails_Hinged.Text, Main.cboDetails_Gum.Text, Main.cboDetails_Cancel.Text,
                          Main.txtDetails_Colour.Text, Main.txtDetails_Faults.Text, Main.txtDetails_Face.Text, Main.txtDetails_Market.Text,
                          Main.txtDetails_Cost.Text, Main.txtDetails_Purchased.Text, Main.txtDetails_Quantity.Text, Main.txtDetails_Catalog.Text,
                          Main.txtDetails_Year.Text, Main.txtDetails_Topic.Text, Main.txtDetails_Remarks.Text, Main.txtDetails_Path.Text})
            ' The picture was loaded from the stored path.
            Assert.Equal(New Size(4, 3), Main.pbxDetails_Image.Image.Size)
            ' Only the trial notice from start-up and the save message appeared, so no field check
            ' raised a prompt along the way.
            Assert.Equal({"You have 30 days remaining to try this software.", "Record updated successfully!"}, Said.Said)
            Main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub UpdateNeedsTitleGroupTypeAndConditionAndActionsNeedRecord()
        Program.Install()
        Using Said As New Dialogs()
            Dim Main As frmMain = Program.Start()
            Main.mitPost.PerformClick()
            ' With no record loaded, each action is refused; Skip(1) passes over the trial notice
            ' shown at start.
            For Each Action As Button In {Main.btnInput_Edit, Main.btnInput_Delete, Main.btnInput_Duplicate}
                Press(Action)
            Next
            Assert.Equal({"No record to edit.", "No record to delete.", "No record to duplicate."}, Said.Said.Skip(1))
            Press(Main.btnInput_Insert)
            ' The checks run in the order title, group, type, condition, and each message appears
            ' only once the fields before it are filled.
            Press(Main.btnInput_Update)
            Assert.Equal("Please enter title.", Said.Last)
            Main.txtDetails_Title.Text = "Penny Black"
            Press(Main.btnInput_Update)
            Assert.Equal("Please select group.", Said.Last)
            ' Index 0 is enough to pass the group check, and the same holds for type below.
            Main.cboDetails_Group.SelectedIndex = 0
            Press(Main.btnInput_Update)
            Assert.Equal("Please select type.", Said.Last)
            Main.cboDetails_Type.SelectedIndex = 0
            Press(Main.btnInput_Update)
            Assert.Equal("Please select condition.", Said.Last)
            ' None of the refused updates saved anything.
            Assert.Equal(0, Records())
            Main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub FoundRecordIsEditedCancelledDuplicatedAndDeleted()
        Program.Install()
        Using Said As New Dialogs()
            Dim Main As frmMain = Program.Start()
            Post("Penny Black", "Great Britain", 0.01, 1840)
            Search(Main, "Description", "contains", "Penny")
            Main.mitView.PerformClick()
            ' Start loads the found record, which gives Edit something to act on.
            Press(Main.btnView_Start)
            Main.mitPost.PerformClick()
            Press(Main.btnInput_Edit)
            Main.txtDetails_Title.Text = "Penny Red"
            Main.cboDetails_Group.SelectedItem = "Block"
            Press(Main.btnInput_Update)
            Press(Main.btnInput_Edit)
            Main.txtDetails_Title.Text = "Penny Blue"
            ' The second edit is cancelled, so "Penny Blue" never reaches the file, and the search
            ' below still finds "Penny Red" in group Block.
            Press(Main.btnInput_Cancel)

            Search(Main, "Group", "equal", "Block")
            Assert.Equal("1", Main.lblSearch_Found.Text)
            Main.mitView.PerformClick()
            Press(Main.btnView_Start)
            Assert.Equal("Penny Red", Main.txtDetails_Title.Text)
            Main.mitPost.PerformClick()
            ' Duplicate starts a new record from the loaded one, and only the country is changed,
            ' so two "Penny Red" rows exist.
            Press(Main.btnInput_Duplicate)
            Main.txtDetails_Country.Text = "Ireland"
            Press(Main.btnInput_Update)
            Search(Main, "Description", "equal", "Penny Red")
            Assert.Equal({"Great Britain", "Ireland"}, dtRecords.Select("", "iRecordId").Select(Function(Row) CStr(Row("iCountry"))))

            Main.mitView.PerformClick()
            ' End loads the last found record, the Ireland copy, and it is the one deleted.
            Press(Main.btnView_End)
            Main.tclDetails.SelectedIndex = 3
            ' The first answer, "No", keeps the record, and the second, "Yes", deletes it.
            Said.Answer("No")
            Press(Main.btnInput_Delete)
            Assert.Equal("Ok to delete this record?", Said.Last)
            Assert.Equal(2, Records())
            Said.Answer("Yes")
            Press(Main.btnInput_Delete)
            Assert.Equal("Record deleted!", Said.Last)
            Assert.Equal(1, Records())
            ' dtRecords drops the deleted row as well, leaving the Great Britain original.
            Assert.Equal(1, dtRecords.Rows.Count)
            Assert.Equal("Great Britain", dtRecords.Rows(0)("iCountry"))
            Main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ClearDropsTheImage()
        Program.Install()
        Dim Picture As String = NewPicture()
        ' The picture path is given to the Dialogs object up front, and Browse takes it from
        ' there.
        Using Said As New Dialogs(Picture)
            Dim Main As frmMain = Program.Start()
            Main.mitPost.PerformClick()
            Press(Main.btnInput_Insert)
            Main.tclDetails.SelectedIndex = 3
            Press(Main.btnDetails_Browse)
            Assert.NotNull(Main.pbxDetails_Image.Image)
            ' Clear removes both the image and its path.
            Press(Main.btnDetails_Clear)
            Assert.Null(Main.pbxDetails_Image.Image)
            Assert.Equal("", Main.txtDetails_Path.Text)
            Main.Close()
        End Using
    End Sub

End Class
