Public Class MaintenanceTests

    <Fact>
    Public Sub InsertedGroupCanBeUsedInRecord()
        Program.Install()
        Using Said As New Dialogs()
            Dim Main As frmMain = Program.Start()
            Main.MenuItem8.PerformClick()
            Main.cboMaint.SelectedItem = "Group"
            Press(Main.btnMaint_Insert)
            Main.txtMaint.Text = "Strip"
            Press(Main.btnMaint_Update)
            Assert.Equal("Record updated!", Said.Last)
            Assert.Contains("Strip", Main.lbxMaint.Items.Cast(Of String)())
            Assert.Contains("Strip", Main.cboDetails_Group.Items.Cast(Of String)())

            Main.MenuItem4.PerformClick()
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
            Assert.Equal("1", Main.lblSearch_Found.Text)
            Main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub DescriptionAlreadyOnFileIsRefused()
        Program.Install()
        Using Said As New Dialogs()
            Dim Main As frmMain = Program.Start()
            Main.MenuItem8.PerformClick()
            Main.cboMaint.SelectedItem = "Group"
            Press(Main.btnMaint_Insert)
            Main.txtMaint.Text = "block"
            Main.btnMaint_Update.Focus()
            Assert.Equal("Description already on file.", Said.Last)
            Assert.True(Main.txtMaint.Focused)
            Main.Close()
        End Using
    End Sub

End Class
