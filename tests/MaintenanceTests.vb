''' <summary>
''' Exercises lookup maintenance for Group, Type and Condition. Choosing a table in cboMaint lists
''' its descriptions, and Insert or Edit opens txtMaint. Update saves the entry and refreshes both
''' the list and the matching detail combo box. A duplicate description is refused when focus leaves
''' txtMaint, so some steps only focus the Update button and others click it with PerformClick,
''' which leaves focus where it is.
''' </summary>
Public Class MaintenanceTests

    <Fact>
    Public Sub InsertedGroupCanBeUsedInRecord()
        Program.Install()
        Using Said As New Dialogs()
            Dim Main As frmMain = Program.Start()
            Main.mitMaint.PerformClick()
            Main.cboMaint.SelectedItem = "Group"
            Press(Main.btnMaint_Insert)
            Main.txtMaint.Text = "Strip"
            Press(Main.btnMaint_Update)
            Assert.Equal("Record updated!", Said.Last)
            Assert.Contains("Strip", Main.lbxMaint.Items.Cast(Of String)())
            ' The new group reaches the Details combo as well, so a record can use it at once.
            Assert.Contains("Strip", Main.cboDetails_Group.Items.Cast(Of String)())

            Main.mitPost.PerformClick()
            Press(Main.btnInput_Insert)
            Main.txtDetails_Title.Text = "Seahorses"
            Main.cboDetails_Group.SelectedItem = "Strip"
            Main.cboDetails_Type.SelectedItem = "Regular"
            Main.cboDetails_Condition.SelectedItem = "Fine"
            Press(Main.btnInput_Update)
            Main.mitSearch.PerformClick()
            Main.cboSearch_Fields1.SelectedItem = "Group"
            Main.cboSearch_Type1.SelectedItem = "equal"
            Main.txtSearch_Text1.Text = "Strip"
            Press(Main.btnSearch_Search)
            ' One record found proves the record was saved with the new group.
            Assert.Equal("1", Main.lblSearch_Found.Text)
            Main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub DescriptionAlreadyOnFileIsRefusedOnInsertAndEdit()
        Program.Install()
        Using Said As New Dialogs()
            Dim Main As frmMain = Program.Start()
            Main.mitMaint.PerformClick()
            Main.cboMaint.SelectedItem = "Condition"
            Press(Main.btnMaint_Insert)
            ' "good" differs only in case from the sample "Good", and the next assertion shows it
            ' is still refused.
            Main.txtMaint.Text = "good"
            ' Focusing Update leaves txtMaint, which runs its check without clicking, and focus is
            ' sent back to txtMaint.
            Main.btnMaint_Update.Focus()
            Assert.Equal("Description already on file.", Said.Last)
            Assert.True(Main.txtMaint.Focused)
            ' PerformClick does not move focus, so txtMaint is not checked again on Cancel, and
            ' the list keeps its 7 sample entries.
            Main.btnMaint_Cancel.PerformClick()
            Assert.Equal(7, Main.lbxMaint.Items.Count)

            Main.lbxMaint.SelectedItem = "Poor"
            Press(Main.btnMaint_Edit)
            Main.txtMaint.Text = "Superb"
            Main.btnMaint_Update.Focus()
            Assert.Equal("Description already on file.", Said.Last)
            ' Restoring the record's own description is accepted, so an edit may keep its name.
            Main.txtMaint.Text = "Poor"
            Press(Main.btnMaint_Update)
            Main.lbxMaint.SelectedItem = "Poor"
            Press(Main.btnMaint_Edit)
            Main.txtMaint.Text = "Damaged"
            Press(Main.btnMaint_Update)
            Assert.Equal("Record updated!", Said.Last)
            ' "Poor" has become "Damaged", and the combo lists "<NA>" first and the rest in
            ' alphabetical order.
            Assert.Equal({"<NA>", "Damaged", "Fine", "Fine-Very Fine", "Good", "Superb", "Very Fine"}, Main.cboDetails_Condition.Items.Cast(Of String)())
            Main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub AfterAnUpdateADescriptionPickedFromTheListIsNotChecked()
        Program.Install()
        Using Said As New Dialogs()
            Dim Main As frmMain = Program.Start()
            Main.mitMaint.PerformClick()
            Main.cboMaint.SelectedItem = "Condition"
            Press(Main.btnMaint_Insert)
            Main.txtMaint.Text = "Mint NH"
            Press(Main.btnMaint_Update)
            Assert.Equal("Record updated!", Said.Last)

            ' Picking "Good" from the list and focusing txtMaint before Edit raises no duplicate
            ' message: the last message is still the earlier one.
            Main.lbxMaint.SelectedItem = "Good"
            Main.txtMaint.Focus()
            Press(Main.btnMaint_Edit)
            Assert.Equal("Record updated!", Said.Last)
            Assert.False(Main.txtMaint.ReadOnly)
            Assert.True(Main.btnMaint_Update.Enabled)
            Main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub DefaultAndUsedDescriptionsStayUnusedOnesAreDeleted()
        Program.Install()
        Using Said As New Dialogs()
            Dim Main As frmMain = Program.Start()
            ' The record posted here is what keeps "Air Mail" in use for the refused delete below.
            pUpdateDbDetails("Insert", "", "", "", 1, 0, "", "Airmail", 0, "", 1, "", "", 0, 0, 0, "", "", 5, 0, "", 0)
            Main.mitMaint.PerformClick()
            Main.cboMaint.SelectedItem = "Type"
            ' "<NA>" is the default row, which can be neither edited nor deleted.
            Main.lbxMaint.SelectedItem = "<NA>"
            Press(Main.btnMaint_Edit)
            Assert.Equal("Cannot edit default record.", Said.Last)
            Press(Main.btnMaint_Delete)
            Assert.Equal("Cannot delete default record.", Said.Last)
            Main.lbxMaint.SelectedItem = "Air Mail"
            Press(Main.btnMaint_Delete)
            Assert.Equal("Record cannot be deleted as it is being used.", Said.Last)
            Main.lbxMaint.SelectedItem = "Coil"
            Press(Main.btnMaint_Delete)
            Assert.Equal("Record deleted!", Said.Last)
            ' The sample Type list has 11 entries, and removing "Coil" leaves 10.
            Assert.Equal(10, Main.lbxMaint.Items.Count)
            Assert.DoesNotContain("Coil", Main.cboDetails_Type.Items.Cast(Of String)())
            Assert.Contains("Air Mail", Main.cboDetails_Type.Items.Cast(Of String)())
            Main.Close()
        End Using
    End Sub

End Class
