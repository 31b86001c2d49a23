' Drives the details and enquiry tabs of the main form: it validates and saves a record, turns
' combo box choices into ids, duplicates a record, runs searches, exports, shows a clicked grid
' row, loads an image and handles registration. The three combo handlers store ids in gvTypeId,
' gvGroupId and gvConditionId. The Update click then passes those ids, gvInputMode and gvRecordId
' to pUpdateDbDetails. Ids are only looked up while gvInputMode is "Insert" or "Edit", so the mode
' must be set before the combos change. Column 20 of the enquiry grid holds the record id used by
' view and export.
Partial Public Class frmMain
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Validation stops at the first missing field and focuses it, checking title, group, type and
	''' condition in that order. The ids saved come from the combo handlers, not from this method.
	''' </summary>
	Private Sub btnInput_Update_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInput_Update.Click
		Dim lvCost As Double, lvFace As Double, lvMarket As Double
		Dim lvYear As Integer, lvPurchased As Integer, lvQuantity As Integer

		If txtDetails_Title.Text = "" Then
			MsgBox("Please enter title.", MsgBoxStyle.OkOnly, gvMsgHeader)
			txtDetails_Title.Focus()
			Exit Sub
		ElseIf cboDetails_Group.SelectedIndex = -1 Then
			MsgBox("Please select group.", MsgBoxStyle.OkOnly, gvMsgHeader)
			cboDetails_Group.Focus()
			Exit Sub
		ElseIf cboDetails_Type.SelectedIndex = -1 Then
			MsgBox("Please select type.", MsgBoxStyle.OkOnly, gvMsgHeader)
			cboDetails_Type.Focus()
			Exit Sub
		ElseIf cboDetails_Condition.SelectedIndex = -1 Then
			MsgBox("Please select condition.", MsgBoxStyle.OkOnly, gvMsgHeader)
			cboDetails_Condition.Focus()
			Exit Sub
		End If

		' A blank or non-numeric entry is saved as 0, so a cost of "abc" is stored as 0 rather
		' than rejected.
		If IsNumeric(txtDetails_Cost.Text) = True Then
			lvCost = CType(txtDetails_Cost.Text, Double)
		Else : lvCost = 0
		End If

		If IsNumeric(txtDetails_Face.Text) = True Then
			lvFace = CType(txtDetails_Face.Text, Double)
		Else : lvFace = 0
		End If

		If IsNumeric(txtDetails_Market.Text) = True Then
			lvMarket = CType(txtDetails_Market.Text, Double)
		Else : lvMarket = 0
		End If

		' The text converts to Double and then narrows implicitly to Integer, which rounds to the
		' nearest even value. For example, "1999.6" becomes 2000 and "2.5" becomes 2.
		If IsNumeric(txtDetails_Year.Text) = True Then
			lvYear = CType(txtDetails_Year.Text, Double)
		Else : lvYear = 0
		End If
		If IsNumeric(txtDetails_Purchased.Text) = True Then
			lvPurchased = CType(txtDetails_Purchased.Text, Double)
		Else : lvPurchased = 0
		End If

		If IsNumeric(txtDetails_Quantity.Text) = True Then
			lvQuantity = CType(txtDetails_Quantity.Text, Double)
		Else : lvQuantity = 0
		End If

		' The arguments are positional and must stay in the order pUpdateDbDetails declares.
		' SetBrowse runs only after the save call returns.
		Call pUpdateDbDetails(gvInputMode, cboDetails_Cancel.Text, txtDetails_Catalog.Text, txtDetails_Colour.Text, gvConditionId, lvCost, txtDetails_Country.Text, txtDetails_Title.Text, lvFace, txtDetails_Faults.Text, gvGroupId, cboDetails_Gum.Text, cboDetails_Hinged.Text, lvMarket, lvPurchased, lvQuantity, txtDetails_Remarks.Text, txtDetails_Topic.Text, gvTypeId, lvYear, txtDetails_Path.Text, gvRecordId)
		SetBrowse()
	End Sub
	Private Sub cboDetails_Type_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDetails_Type.SelectedIndexChanged
		' Outside Insert and Edit, a selection change leaves gvTypeId unchanged.
		If cboDetails_Type.SelectedIndex > -1 And (gvInputMode = "Insert" Or gvInputMode = "Edit") Then gvTypeId = fRetrieveId("tType", "iTypeId", cboDetails_Type.Text, "iDescription")
	End Sub

	Private Sub cboDetails_Group_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDetails_Group.SelectedIndexChanged
		If cboDetails_Group.SelectedIndex > -1 And (gvInputMode = "Insert" Or gvInputMode = "Edit") Then gvGroupId = fRetrieveId("tGroup", "iGroupId", cboDetails_Group.Text, "iDescription")
	End Sub

	Private Sub cboDetails_Condition_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDetails_Condition.SelectedIndexChanged
		If cboDetails_Condition.SelectedIndex > -1 And (gvInputMode = "Insert" Or gvInputMode = "Edit") Then gvConditionId = fRetrieveId("tCondition", "iConditionId", cboDetails_Condition.Text, "iDescription")
	End Sub
	''' <summary>
	''' The ids are refetched from the current combo text because the combo handlers did not store
	''' them unless the form was in Insert or Edit mode. Switching to "Insert" afterwards makes the
	''' next Update pass Insert mode with the copied field values.
	''' </summary>
	Private Sub btnInput_Duplicate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInput_Duplicate.Click
		If txtDetails_Title.Text = "" Then MsgBox("No record to duplicate.", MsgBoxStyle.OkOnly, gvMsgHeader) : Exit Sub
		ShowWaitCursor(True)
		Call EnqButtonUpdate()
		gvTypeId = fRetrieveId("tType", "iTypeId", cboDetails_Type.Text, "iDescription")
		gvGroupId = fRetrieveId("tGroup", "iGroupId", cboDetails_Group.Text, "iDescription")
		gvConditionId = fRetrieveId("tCondition", "iConditionId", cboDetails_Condition.Text, "iDescription")
		ShowWaitCursor(False)
		gvInputMode = "Insert"
		tclDetails.SelectedIndex = 0
		txtDetails_Title.Focus()
	End Sub

	Private Sub btnView_Export_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnView_Export.Click
		Try
			' VB's And does not short-circuit, so the Item lookup runs even when CurrentRowIndex
			' is -1 or the grid is empty; the IndexOutOfRangeException this raises is caught below
			' and reported as no records, as is the empty cell an empty grid gives under Mono.
			If (dgdEnquire.CurrentRowIndex > -1 And dgdEnquire.Item(dgdEnquire.CurrentRowIndex, 0).ToString <> "") Then
				' The record id read from column 20 goes to gpDbExport. The enquiry-tab export
				' passes 0 instead.
				gpDbExport(CType(dgdEnquire.Item(dgdEnquire.CurrentRowIndex, 20), Integer))
			Else : MsgBox("No records to export.", MsgBoxStyle.OkOnly, gvMsgHeader)
			End If
		Catch e1 As IndexOutOfRangeException
			MsgBox("No records to export.", MsgBoxStyle.OkOnly, gvMsgHeader)
		End Try
	End Sub

	Private Sub btnEnquire_Type_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEnquire_Type.Click
		Dim lvData, lvSearchType, lvCriteria As String

		' Index 0 never starts a search. Indexes 1 to 5 each pick a column, and a grid is cleared
		' before the statistic value is fetched.
		If cboEnquire_Type.SelectedIndex > 0 Then
			dsStamps.Clear()
            Call ClearSearch()
            lvData = pLoadRdStats(cboEnquire_Type.SelectedIndex)
			' An empty lvData means no statistic was returned, so no query runs.
			If lvData <> "" Then
				Select Case cboEnquire_Type.SelectedIndex
					' lvData is appended as literal SQL text. Choosing index 3 with lvData "12"
					' gives " and R.iCost=12". Index 5 compares with > instead of =.
					Case 1 : lvCriteria = " and R.iFace_Value=" & lvData
					Case 2 : lvCriteria = " and R.iMarket_Value=" & lvData
					Case 3 : lvCriteria = " and R.iCost=" & lvData
					Case 4 : lvCriteria = " and R.iYear=" & lvData
					Case 5 : lvCriteria = " and R.iRecordId>" & lvData
				End Select

				' The query joins each record to its type, group and condition descriptions
				' through their ids, then appends the chosen criterion.
				lvSearchType = "Select R.*,T.iDescription iTypeDescription,C.iDescription iGroupDescription,X.iDescription iConditionDescription From tRecords R,tType T,tGroup C,tCondition X Where T.iTypeId=R.iTypeid and C.iGroupId=R.iGroupid and  X.iConditionId=R.iConditionId" & lvCriteria
				ShowWaitCursor(True)
				If fSearchDB(lvSearchType) = False Then
					MsgBox("No records found.", MsgBoxStyle.OkOnly, gvMsgHeader)
				Else : lblSearch_Found.Text = dtRecords.DefaultView.Count
				End If
			Else : MsgBox("No records found.", MsgBoxStyle.OkOnly, gvMsgHeader)
			End If
			' This also runs on the empty-data path, where the cursor was never set to waiting.
			ShowWaitCursor(False)
		End If
	End Sub

	Private Sub btnEnquire_Export_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEnquire_Export.Click
		Try
			If (dgdEnquire.CurrentRowIndex > -1 And dgdEnquire.Item(dgdEnquire.CurrentRowIndex, 0).ToString <> "") Then
				' The 0 argument distinguishes this from the per-record export, which passes a
				' record id.
				gpDbExport(0)
			Else : MsgBox("No records to export.", MsgBoxStyle.OkOnly, gvMsgHeader)
			End If
		Catch e1 As IndexOutOfRangeException
			MsgBox("No records to export.", MsgBoxStyle.OkOnly, gvMsgHeader)
		End Try
	End Sub

	Private Sub dgdEnquire_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgdEnquire.Click
		Try
			' An empty grid raises IndexOutOfRangeException, which this handler catches and
			' ignores, so clicking an empty grid does nothing.
			If dgdEnquire.CurrentRowIndex > -1 And dgdEnquire.Item(dgdEnquire.CurrentRowIndex, 0).ToString <> "" Then
				gvRecordId = CType(dgdEnquire.Item(dgdEnquire.CurrentRowIndex, 20), Integer)
				Call PopulateView(gvRecordId)
			End If
		Catch e1 As IndexOutOfRangeException
		End Try
	End Sub

    Private Sub btnDetails_Browse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDetails_Browse.Click
        Dim lvOpenFile As New OpenFileDialog
        lvOpenFile.Filter = "(*.gif)|*.gif|(*.jpg)|*.jpg|(*.bmp)|*.bmp|All files (*.*)|*.*"
        lvOpenFile.InitialDirectory = ""
        lvOpenFile.ShowDialog()
        ' Cancelling the dialog leaves FileName empty, so the current path and image stay as they
        ' are.
        If lvOpenFile.FileName <> "" Then
            txtDetails_Path.Text = lvOpenFile.FileName
            Call SetImage(txtDetails_Path.Text)
        End If
    End Sub
    Private Sub SetImage(ByVal FileToDisplay As String)
        Try
            ' The new bitmap is built before the old one is disposed. A file that fails to load
            ' therefore drops into the catch, which clears both the picture and the path.
            Dim MyImage As New System.Drawing.Bitmap(FileToDisplay)
            If pbxDetails_Image.Image Is Nothing = False Then pbxDetails_Image.Image.Dispose()
            pbxDetails_Image.Image = MyImage
        Catch
            If pbxDetails_Image.Image Is Nothing = False Then pbxDetails_Image.Image.Dispose()
            pbxDetails_Image.Image = Nothing
            txtDetails_Path.Text = ""
        End Try
    End Sub

	Private Sub btn_Registration_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Registration.Click
		' Only on success is the demo flag cleared, the registration button hidden and the version
		' shown in the about label.
		If fDbRegister() = True Then
            MsgBox("Thank you for registering this product. Full version activated.", 0, gvMsgHeader)
            gvDemoVersion = False
			btn_Registration.Visible = False
			lblAbout.Text = "Version (" & gvVersionNo & ")"
		Else : MsgBox("Incorrect serial No.", 0, gvMsgHeader)
		End If
	End Sub
	Private Sub btnDetails_Clear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDetails_Clear.Click
		txtDetails_Path.Text = ""
		' The image is disposed before the reference is cleared so its bitmap resources are freed.
		If pbxDetails_Image.Image Is Nothing = False Then
			pbxDetails_Image.Image.Dispose()
			pbxDetails_Image.Image = Nothing
		End If
	End Sub
End Class
