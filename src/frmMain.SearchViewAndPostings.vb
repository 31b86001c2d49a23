' Implements the stamp search, the viewing of results and the switching between browse and edit
' modes on the main form. A search builds one SQL string from up to three field, operator and text
' rows and passes it to fSearchDB. The number of matches is kept as text in lblSearch_Found. The
' navigation buttons move the grid's current row and pass the id held in grid column 20 to
' PopulateView. PopulateView looks up that id in dtRecords, fills the detail controls and sets
' gvRecordId, which Delete later uses. EnqButtonBrowse and EnqButtonUpdate switch the controls
' between read-only browsing and editing, and gvInputMode records which mode is active.
Imports System.Data.SqlServerCe

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Blanks every detail control so that Insert, ClearSearch and SetBrowse start from an empty
    ''' record.
    ''' </summary>
    Public Sub ClearViewDetails()
        'clear records for new insert

        txtDetails_Title.Text = ""
        txtDetails_Country.Text = ""
        ' An index of -1 leaves the combo with no selection at all, rather than showing its first
        ' item.
        cboDetails_Hinged.SelectedIndex = -1
        cboDetails_Cancel.SelectedIndex = -1
        cboDetails_Gum.SelectedIndex = -1
        cboDetails_Group.SelectedIndex = -1
        cboDetails_Condition.SelectedIndex = -1
        cboDetails_Type.SelectedIndex = -1

        txtDetails_Colour.Text = ""
        txtDetails_Faults.Text = ""
        txtDetails_Face.Text = ""
        txtDetails_Cost.Text = ""
        txtDetails_Market.Text = ""
        txtDetails_Quantity.Text = ""
        txtDetails_Purchased.Text = ""
        txtDetails_Catalog.Text = ""
        txtDetails_Year.Text = ""
        txtDetails_Topic.Text = ""
        txtDetails_Remarks.Text = ""
        txtDetails_Path.Text = ""

        ' The old image is disposed before the reference is dropped so its resources are freed
        ' now. The Nothing check avoids calling Dispose when no picture is loaded.
        If Not pbxDetails_Image.Image Is Nothing Then
            pbxDetails_Image.Image.Dispose()
            pbxDetails_Image.Image = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Resets the three criteria rows to index 0, which the search handler treats as "no field
    ''' chosen", and also clears the result count and the details.
    ''' </summary>
    Private Sub ClearSearch()
        cboSearch_Fields1.SelectedIndex = 0
        cboSearch_Fields2.SelectedIndex = 0
        cboSearch_Fields3.SelectedIndex = 0
        cboSearch_Type1.SelectedIndex = 0
        cboSearch_Type2.SelectedIndex = 0
        cboSearch_Type3.SelectedIndex = 0
        ' Index 6 is the default sort choice. The order text is mapped to a column in the same way
        ' as the search fields.
        cboSearch_Order.SelectedIndex = 6
        txtSearch_Text1.Text = ""
        txtSearch_Text2.Text = ""
        txtSearch_Text3.Text = ""
        lblSearch_Found.Text = "0"
        Me.ClearViewDetails()
    End Sub

    ''' <summary>
    ''' Handles both Search and Refresh. The ElseIf chain stops at the first failed check, shows one
    ''' message and focuses the control to correct. The query is built only when every check passes.
    ''' </summary>
    Private Sub btnSearch_Search_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch_Search.Click, btnEnquire_Refresh.Click
        Dim qStr As String, orderStr As String, opStr As String, fieldStr As String

        ' Row 1 is required. In rows 2 and 3 the field and the text must be either both set or
        ' both blank.
        If cboSearch_Fields1.SelectedIndex = 0 Then
            MsgBox("Select field to search on (1).", , gvMsgHeader)
            cboSearch_Fields1.Focus()

        ElseIf (txtSearch_Text1.Text = "") And (cboSearch_Fields1.SelectedIndex > 0) Then
            MsgBox("Enter search criteria (1).", , gvMsgHeader)
            txtSearch_Text1.Focus()

        ElseIf (cboSearch_Fields2.SelectedIndex = 0) And (txtSearch_Text2.Text <> "") Then
            MsgBox("Select field to search on (2).", , gvMsgHeader)
            cboSearch_Fields2.Focus()

        ElseIf (cboSearch_Fields2.SelectedIndex > 0) And (txtSearch_Text2.Text = "") Then
            MsgBox("Enter search criteria (2).", , gvMsgHeader)
            txtSearch_Text2.Focus()

        ElseIf (cboSearch_Fields3.SelectedIndex = 0) And (txtSearch_Text3.Text <> "") Then
            MsgBox("Select field to search on (3).", , gvMsgHeader)
            cboSearch_Fields3.Focus()

        ElseIf (cboSearch_Fields3.SelectedIndex > 0) And (txtSearch_Text3.Text = "") Then
            MsgBox("Enter search criteria (3).", , gvMsgHeader)
            txtSearch_Text3.Focus()

        ElseIf (Not IsNumeric(txtSearch_Text1.Text)) And (cboSearch_Fields1.SelectedIndex = 5 Or cboSearch_Fields1.SelectedIndex = 8 Or cboSearch_Fields1.SelectedIndex = 13 Or cboSearch_Fields1.SelectedIndex = 14 Or cboSearch_Fields1.SelectedIndex = 15 Or cboSearch_Fields1.SelectedIndex = 19) Then
            MsgBox("search criteria must be a numeric value (1).", , gvMsgHeader)
            txtSearch_Text1.Focus()

        ElseIf (Not IsNumeric(txtSearch_Text2.Text)) And (cboSearch_Fields2.SelectedIndex = 5 Or cboSearch_Fields2.SelectedIndex = 8 Or cboSearch_Fields2.SelectedIndex = 13 Or cboSearch_Fields2.SelectedIndex = 14 Or cboSearch_Fields2.SelectedIndex = 15 Or cboSearch_Fields2.SelectedIndex = 19) Then
            MsgBox("search criteria must be a numeric value (2).", , gvMsgHeader)
            txtSearch_Text2.Focus()

        ElseIf (Not IsNumeric(txtSearch_Text3.Text)) And (cboSearch_Fields3.SelectedIndex = 5 Or cboSearch_Fields3.SelectedIndex = 8 Or cboSearch_Fields3.SelectedIndex = 13 Or cboSearch_Fields3.SelectedIndex = 14 Or cboSearch_Fields3.SelectedIndex = 15 Or cboSearch_Fields3.SelectedIndex = 19) Then
            MsgBox("search criteria must be a numeric value (3).", , gvMsgHeader)
            txtSearch_Text3.Focus()

            ' contain, like , not like cannot be used with numeric fields
        ElseIf ((cboSearch_Fields1.SelectedIndex = 5 Or cboSearch_Fields1.SelectedIndex = 8 Or cboSearch_Fields1.SelectedIndex = 13 Or cboSearch_Fields1.SelectedIndex = 14 Or cboSearch_Fields1.SelectedIndex = 15 Or cboSearch_Fields1.SelectedIndex = 19) And (cboSearch_Type1.SelectedIndex = 0 Or cboSearch_Type1.SelectedIndex = 3 Or cboSearch_Type1.SelectedIndex = 6)) Then
            ' Operator indices 0, 3 and 6 are the Like-based operators in the Select Case below.
            ' They build quoted patterns, which a numeric comparison cannot use.
            MsgBox("[Contain, Like, Not Like] cannot be used with numeric searches.", , gvMsgHeader)
            cboSearch_Type1.Focus()

        ElseIf ((cboSearch_Fields2.SelectedIndex = 5 Or cboSearch_Fields2.SelectedIndex = 8 Or cboSearch_Fields2.SelectedIndex = 13 Or cboSearch_Fields2.SelectedIndex = 14 Or cboSearch_Fields2.SelectedIndex = 15 Or cboSearch_Fields2.SelectedIndex = 19) And (cboSearch_Type2.SelectedIndex = 0 Or cboSearch_Type2.SelectedIndex = 3 Or cboSearch_Type2.SelectedIndex = 6)) Then
            MsgBox("[Contain, Like, Not Like] cannot be used with numeric searches.", , gvMsgHeader)
            cboSearch_Type2.Focus()

        ElseIf ((cboSearch_Fields3.SelectedIndex = 5 Or cboSearch_Fields3.SelectedIndex = 8 Or cboSearch_Fields3.SelectedIndex = 13 Or cboSearch_Fields3.SelectedIndex = 14 Or cboSearch_Fields3.SelectedIndex = 15 Or cboSearch_Fields3.SelectedIndex = 19) And (cboSearch_Type3.SelectedIndex = 0 Or cboSearch_Type3.SelectedIndex = 3 Or cboSearch_Type3.SelectedIndex = 6)) Then
            MsgBox("[Contain, Like, Not Like] cannot be used with numeric searches.", , gvMsgHeader)
            cboSearch_Type3.Focus()

        Else

            ' Old results are cleared before the query runs, so a search that finds nothing leaves
            ' the grid empty and the count at 0.
            dsStamps.Clear()                    'clear current data
            cboEnquire_Type.SelectedIndex = 0   'default add to tree
            lblSearch_Found.Text = "0"

            ' The column name is "R.i" plus the combo's displayed text, so each item's text must
            ' match a tRecords column name without its "i" prefix. For example, "Country" becomes
            ' R.iCountry. Group, Type and Condition are redirected to the description columns of
            ' the joined lookup tables.
            fieldStr = "R.i" & cboSearch_Fields1.Text
            If fieldStr = "R.iGroup" Then fieldStr = "C.iDescription"
            If fieldStr = "R.iType" Then fieldStr = "T.iDescription"
            If fieldStr = "R.iCondition" Then fieldStr = "X.iDescription"

            ' The WHERE equalities join each record to its type, group and condition, so a record
            ' without a match in all three tables is never returned. The aliased description
            ' columns are what PopulateView later reads. The first field ends the string so the
            ' operator and the value can follow it.
            qStr = "Select R.*,T.iDescription iTypeDescription,C.iDescription iGroupDescription,X.iDescription iConditionDescription From tRecords R,tType T,tGroup C,tCondition X Where " & _
                    "T.iTypeId=R.iTypeid and C.iGroupId=R.iGroupId and  " & _
                    "X.iConditionId=R.iConditionId and " & fieldStr

            ' The Like operators end with an open quote, and the text and the closing "%'" are
            ' appended below. Only Contain gets a leading %. With text "Ma", index 0 gives Like
            ' '%Ma%' and index 3 gives Like 'Ma%'.
            Select Case cboSearch_Type1.SelectedIndex
                Case 0 : opStr = " Like '%"  'contain
                Case 1 : opStr = " = "
                Case 2 : opStr = " > "
                Case 3 : opStr = " Like '"
                Case 4 : opStr = " < "
                Case 5 : opStr = " <> "
                Case 6 : opStr = " not like '"
            End Select

            ' Numeric fields are appended without quotes. Text values double each single quote, so
            ' O'Neil with "=" gives = 'O''Neil'.
            If cboSearch_Fields1.SelectedIndex = 5 Or cboSearch_Fields1.SelectedIndex = 8 Or _
                cboSearch_Fields1.SelectedIndex = 13 Or cboSearch_Fields1.SelectedIndex = 14 Or _
                cboSearch_Fields1.SelectedIndex = 15 Or cboSearch_Fields1.SelectedIndex = 19 Then 'number
                qStr = qStr & opStr & " " & txtSearch_Text1.Text
            ElseIf cboSearch_Type1.SelectedIndex = 0 Or cboSearch_Type1.SelectedIndex = 3 Or _
                cboSearch_Type1.SelectedIndex = 6 Then ' contains...
                qStr = qStr & opStr & Replace(txtSearch_Text1.Text, "'", "''") & "%'"
            Else
                ' The plain comparison operators (=, >, <, <>) on text fields get a fully quoted
                ' literal with no wildcard.
                qStr = qStr & opStr & " '" & Replace(txtSearch_Text1.Text, "'", "''") & "'"
            End If

            ' Row 2 is added only when a field is chosen. Because rows are joined with "and", a
            ' record must meet every criterion given.
            If cboSearch_Fields2.SelectedIndex > 0 Then

                fieldStr = "R.i" & cboSearch_Fields2.Text
                If fieldStr = "R.iGroup" Then fieldStr = "C.iDescription"
                If fieldStr = "R.iType" Then fieldStr = "T.iDescription"
                If fieldStr = "R.iCondition" Then fieldStr = "X.iDescription"
                qStr = qStr & " and " & fieldStr

                Select Case cboSearch_Type2.SelectedIndex
                    Case 0 : opStr = " Like '%"  'contain
                    Case 1 : opStr = " = "
                    Case 2 : opStr = " > "
                    Case 3 : opStr = " Like '"
                    Case 4 : opStr = " < "
                    Case 5 : opStr = " <> "
                    Case 6 : opStr = " not like '"
                End Select

                If cboSearch_Fields2.SelectedIndex = 5 Or cboSearch_Fields2.SelectedIndex = 8 Or _
                   cboSearch_Fields2.SelectedIndex = 13 Or cboSearch_Fields2.SelectedIndex = 14 Or _
                   cboSearch_Fields2.SelectedIndex = 15 Or cboSearch_Fields2.SelectedIndex = 19 Then 'number
                    qStr = qStr & opStr & " " & txtSearch_Text2.Text
                ElseIf cboSearch_Type2.SelectedIndex = 0 Or cboSearch_Type2.SelectedIndex = 3 Or _
                    cboSearch_Type2.SelectedIndex = 6 Then ' contains...
                    qStr = qStr & opStr & Replace(txtSearch_Text2.Text, "'", "''") & "%'"
                Else
                    qStr = qStr & opStr & " '" & Replace(txtSearch_Text2.Text, "'", "''") & "'"
                End If
            End If

            ' Row 3 follows exactly the same rules as row 2.
            If cboSearch_Fields3.SelectedIndex > 0 Then
                fieldStr = "R.i" & cboSearch_Fields3.Text
                If fieldStr = "R.iGroup" Then fieldStr = "C.iDescription"
                If fieldStr = "R.iType" Then fieldStr = "T.iDescription"
                If fieldStr = "R.iCondition" Then fieldStr = "X.iDescription"
                qStr = qStr & " and " & fieldStr

                Select Case cboSearch_Type3.SelectedIndex
                    Case 0 : opStr = " Like '%"  'contain
                    Case 1 : opStr = " = "
                    Case 2 : opStr = " > "
                    Case 3 : opStr = " Like '"
                    Case 4 : opStr = " < "
                    Case 5 : opStr = " <> "
                    Case 6 : opStr = " not like '"
                End Select

                If cboSearch_Fields3.SelectedIndex = 5 Or cboSearch_Fields3.SelectedIndex = 8 Or _
                    cboSearch_Fields3.SelectedIndex = 13 Or _
                    cboSearch_Fields3.SelectedIndex = 14 Or _
                    cboSearch_Fields3.SelectedIndex = 15 Or cboSearch_Fields3.SelectedIndex = 19 Then 'number
                    qStr = qStr & opStr & " " & txtSearch_Text3.Text
                ElseIf cboSearch_Type3.SelectedIndex = 0 Or cboSearch_Type3.SelectedIndex = 3 Or _
                    cboSearch_Type3.SelectedIndex = 6 Then ' contains...
                    qStr = qStr & opStr & Replace(txtSearch_Text3.Text, "'", "''") & "%'"
                Else
                    qStr = qStr & opStr & " '" & Replace(txtSearch_Text3.Text, "'", "''") & "'"
                End If
            End If

            ' An Order by clause is always added, using the same Group, Type and Condition mapping
            ' as the criteria.
            orderStr = "R.i" & cboSearch_Order.Text
            If orderStr = "R.iGroup" Then orderStr = "C.iDescription"
            If orderStr = "R.iType" Then orderStr = "T.iDescription"
            If orderStr = "R.iCondition" Then orderStr = "X.iDescription"
            qStr = qStr & " Order by " & orderStr

            ' A False result is reported as no records found, and the count stays at the 0 set
            ' before the query.
            ShowWaitCursor(True)
            If Not fSearchDB(qStr) Then
                MsgBox("No records found.", , gvMsgHeader)
            Else
                ' The navigation buttons read this label to find the last valid row, so it must
                ' stay in step with the grid's rows.
                lblSearch_Found.Text = dtRecords.DefaultView.Count
                cboEnquire_Type.SelectedIndex = 0 'default add to tree
            End If
            ShowWaitCursor(False)
            ' impMenu is turned off after a search. It is turned back on when txtSearch_Text1 gets
            ' focus or when the form enters edit mode.
            impMenu.Enabled = False
        End If

    End Sub     'search

    ''' <summary>
    ''' Drops the results and resets the criteria through ClearSearch, which also clears the count
    ''' and the details.
    ''' </summary>
    Private Sub btnSearch_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch_Cancel.Click

        dsStamps.Clear()
        cboEnquire_Type.SelectedIndex = 0 'default add to tree
        impMenu.Enabled = False
        Call ClearSearch()
    End Sub

    Private Sub txtSearch_Text1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch_Text1.GotFocus
        impMenu.Enabled = True
    End Sub

    ''' <summary>
    ''' Finds the record by iRecordId in the already loaded dtRecords, without a new query, and uses
    ''' only the first match. Any exception, including no match, is shown in a message box. The
    ''' controls filled before the failure keep their new values, and gvRecordId is left unchanged.
    ''' </summary>
    Private Sub PopulateView(ByVal MyRecordid As Integer)

        Dim objAr() As DataRow, myFilter As String

        myFilter = "iRecordId=" & MyRecordid

        Try
            objAr = dtRecords.Select(myFilter)

            txtDetails_Title.Text = objAr(0)("iDescription")
            txtDetails_Country.Text = objAr(0)("iCountry")
            cboDetails_Hinged.SelectedItem = objAr(0)("iHinged")
            cboDetails_Gum.SelectedItem = objAr(0)("iGum")
            cboDetails_Cancel.SelectedItem = objAr(0)("iCancellation")
            cboDetails_Type.SelectedItem = objAr(0)("iTypeDescription")
            cboDetails_Group.SelectedItem = objAr(0)("iGroupDescription")
            cboDetails_Condition.SelectedItem = objAr(0)("iConditionDescription")

            txtDetails_Faults.Text = objAr(0)("iFaults")
            txtDetails_Colour.Text = objAr(0)("iColour")
            txtDetails_Purchased.Text = objAr(0)("iPurchased")
            txtDetails_Quantity.Text = objAr(0)("iQuantity")
            ' The format always gives two decimals and at least one whole digit, so 0.5 shows as
            ' 0.50 and 12 as 12.00.
            txtDetails_Face.Text = Format(objAr(0)("iFace_Value"), "#######0.00")
            txtDetails_Market.Text = Format(objAr(0)("iMarket_Value"), "#######0.00")
            txtDetails_Cost.Text = Format(objAr(0)("iCost"), "#######0.00")
            txtDetails_Catalog.Text = objAr(0)("iCatalog")
            txtDetails_Year.Text = objAr(0)("iYear")
            txtDetails_Topic.Text = objAr(0)("iTopic")
            txtDetails_Remarks.Text = objAr(0)("iRemarks")

            ' The previous picture is released before the new path is read. If the path is blank,
            ' the picture box stays empty.
            If Not pbxDetails_Image.Image Is Nothing Then
                pbxDetails_Image.Image.Dispose()
                pbxDetails_Image.Image = Nothing
            End If
            txtDetails_Path.Text = objAr(0)("iImage")

            If txtDetails_Path.Text <> "" Then
                Call SetImage(txtDetails_Path.Text)
            End If
            ' gvRecordId is set only after every control has loaded, so it always names the record
            ' being shown.
            gvRecordId = MyRecordid

        Catch ex As SqlCeException
            ShowWaitCursor(False)
            MsgBox(ex.Message, , gvMsgHeader)
        Catch ex As Exception
            ShowWaitCursor(False)
            MsgBox(ex.Message, , gvMsgHeader)
        End Try

    End Sub

    ''' <summary>
    ''' Column 20 of the grid holds the record id that PopulateView looks up.
    ''' </summary>
    Private Sub btnView_Start_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView_Start.Click

        If CType(lblSearch_Found.Text, Integer) > 0 Then
            dgdEnquire.CurrentRowIndex = 0
            Call PopulateView(dgdEnquire(dgdEnquire.CurrentRowIndex, 20))
        End If

    End Sub

    Private Sub btnView_End_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView_End.Click

        If CType(lblSearch_Found.Text, Integer) > 0 Then
            ' The last row index is the count minus one, so with 12 matches the grid moves to row
            ' 11.
            dgdEnquire.CurrentRowIndex = CType(lblSearch_Found.Text, Integer) - 1
            Call PopulateView(dgdEnquire(dgdEnquire.CurrentRowIndex, 20))
        End If

    End Sub

    Private Sub btnView_prior_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView_prior.Click

        ' Moving back stops at row 0.
        If dgdEnquire.CurrentRowIndex > 0 Then
            dgdEnquire.CurrentRowIndex -= 1
            Call PopulateView(dgdEnquire(dgdEnquire.CurrentRowIndex, 20))
        End If

    End Sub

    Private Sub btnView_Next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView_Next.Click

        ' Moving forward stops at the last row, which is the count minus one.
        If dgdEnquire.CurrentRowIndex < CType(lblSearch_Found.Text, Integer) - 1 Then
            dgdEnquire.CurrentRowIndex += 1
            Call PopulateView(dgdEnquire(dgdEnquire.CurrentRowIndex, 20))
        End If

    End Sub

    ''' <summary>
    ''' Clears the details, locks the controls and reloads the grid's current row. The reload
    ''' happens only when a row is selected and its column 0 is not empty. Any error in the reload
    ''' is ignored, which leaves the details blank.
    ''' </summary>
    Public Sub SetBrowse()
        'browse mode

        Call ClearViewDetails()
        Call EnqButtonBrowse()
        gvInputMode = "Browse"

        Try
            If (dgdEnquire.CurrentRowIndex > -1) And (dgdEnquire.Item(dgdEnquire.CurrentRowIndex, 0) <> "") Then
                Call PopulateView(dgdEnquire(dgdEnquire.CurrentRowIndex, 20))
            End If
        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Browse state: the record buttons are enabled, and Update, Cancel and all detail panels are
    ''' disabled so nothing can be typed in.
    ''' </summary>
    Public Sub EnqButtonBrowse()
        btnInput_Insert.Enabled = True
        btnInput_Delete.Enabled = True
        btnInput_Edit.Enabled = True
        btnInput_Update.Enabled = False
        btnInput_Cancel.Enabled = False
        pnlDetails_Main.Enabled = False
        pnlDetails_Other.Enabled = False
        pnlDetails_Other2.Enabled = False
        pnlDetails_image.Enabled = False
        impMenu.Enabled = False
        btnInput_Duplicate.Enabled = True
    End Sub

    ''' <summary>
    ''' The exact reverse of EnqButtonBrowse: every control that one enables, this one disables, and
    ''' the reverse.
    ''' </summary>
    Public Sub EnqButtonUpdate()
        btnInput_Insert.Enabled = False
        btnInput_Delete.Enabled = False
        btnInput_Edit.Enabled = False
        btnInput_Update.Enabled = True
        btnInput_Cancel.Enabled = True
        pnlDetails_Main.Enabled = True
        pnlDetails_Other.Enabled = True
        pnlDetails_Other2.Enabled = True
        pnlDetails_image.Enabled = True
        impMenu.Enabled = True
        btnInput_Duplicate.Enabled = False
    End Sub

    ''' <summary>
    ''' Starts a new record with empty controls on the first tab, in Insert mode.
    ''' </summary>
    Private Sub btnInput_Insert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInput_Insert.Click

        Call ClearViewDetails()
        Call EnqButtonUpdate()
        gvInputMode = "Insert"
        tclDetails.SelectedIndex = 0
        txtDetails_Title.Focus()

    End Sub

    ''' <summary>
    ''' Cancelling throws away unsaved input by reloading the current row from dtRecords.
    ''' </summary>
    Private Sub btnInput_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInput_Cancel.Click
        Call SetBrowse()
    End Sub

    ''' <summary>
    ''' A non-empty title is taken to mean that a record is loaded. The description text in the
    ''' group, type and condition combos is turned back into ids and stored in globals before
    ''' editing starts.
    ''' </summary>
    Private Sub btnInput_Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInput_Edit.Click

        If txtDetails_Title.Text = "" Then
            MsgBox("No record to edit.", , gvMsgHeader)

        Else

            gvGroupId = fRetrieveId("tGroup", "iGroupId", cboDetails_Group.Text, "iDescription")
            gvTypeId = fRetrieveId("tType", "iTypeId", cboDetails_Type.Text, "iDescription")
            gvConditionId = fRetrieveId("tCondition", "iConditionId", cboDetails_Condition.Text, "iDescription")

            gvInputMode = "Edit"
            Call EnqButtonUpdate()
            tclDetails.SelectedIndex = 0
            txtDetails_Title.Focus()
        End If

    End Sub

    ''' <summary>
    ''' The grid row is passed along with gvRecordId, or -1 when no valid row is selected. After a
    ''' successful delete the form returns to Browse, which reloads whatever row is then current.
    ''' </summary>
    Private Sub btnInput_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInput_Delete.Click
        Dim lvActionRow As Integer

        If txtDetails_Title.Text = "" Then
            MsgBox("No record to delete.", , gvMsgHeader)

        ElseIf MsgBox("Ok to delete this record?", MsgBoxStyle.YesNo, gvMsgHeader) = MsgBoxResult.Yes Then

            If (dgdEnquire.CurrentRowIndex > -1) And (dgdEnquire.Item(dgdEnquire.CurrentRowIndex, 0) <> "") Then
                lvActionRow = dgdEnquire.CurrentRowIndex
            Else
                lvActionRow = -1
            End If

            If pDBDeleteRecord(gvRecordId, lvActionRow) Then Call SetBrowse()
        End If
    End Sub

End Class
