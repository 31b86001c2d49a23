' Drives the main form's startup and its maintenance screen for the group, type and condition
' lists. Load shows a status message, runs the setup helpers, works out trial days from the
' database file's creation date, styles and binds the records grid, fills the three detail combos
' through LoadDb and then reports trial status. Toolbar and menu handlers swap panels through
' ShowPanel, which recolours and disables the detail panels for View and Post. Maintenance is a
' small state machine over the shared gvInput fields: cboMaint picks the table and its fields,
' lbxMaint picks a row and its id, Insert and Edit switch the buttons to update state, Update and
' Delete write through helpers and reload both the list and the matching detail combo, and Cancel
' returns to browse.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Runs first so the dataset, detail combos and maintenance list start empty before LoadDb
        ' refills them; if setting cboMaint to index 0 changes its index,
        ' cboMaint_SelectedIndexChanged also resets the gvInput fields to browse.
        ClearVisuals()

        lblAbout.Text = "Inisialising database connection..."
        Me.ShowPanel(pnlAbout)
        ' Forces the pending paint now, so the status text and About panel are visible while the
        ' database steps below keep the UI thread busy.
        Me.Update()


        ' ShowPanel picks its colouring branch by comparing a panel's Text with "View" and "Post",
        ' so these two strings must stay exactly as ShowPanel expects.
        pnlView.Text = "View"
        pnlPost.Text = "Post"

        pGetCurrentFolder()
        pCheckForDB()
        pdbVersion()
        '-------------
        'checks if trial version and number of days left
        '-------------
        If gvDemoVersion Then

            'gets file creation time of stamps database file.
            Dim dFileCreationTime As Date = Setting.GetCreationTime(Setting.GetFileName)

            'gets number of days left before exceeding limit.
            gvDemoTimeLeft = DateDiff(DateInterval.Day, dFileCreationTime, Microsoft.VisualBasic.Now)
        End If

        lblAbout.Text = ""

        'for datagrid binding
        pDeclareColumns()

        ' The style applies only while the bound table's TableName equals "tRecords"; otherwise
        ' the grid falls back to its default columns and this layout is ignored.
        Dim dta As New DataGridTableStyle
        Dim ctb As DataGridTextBoxColumn
        dta.MappingName = "tRecords"

        ' A new column object is made for every column because each added style is a reference;
        ' changing ctb's properties without New would alter the column already in the collection.
        ctb = New DataGridTextBoxColumn
        With ctb
            ' Each MappingName must match a column name in dtRecords; a column style with no
            ' matching data column does not show that data.
            .MappingName = "iDescription"
            .HeaderText = "Description"
            .Width = 200
        End With
        dta.GridColumnStyles.Add(ctb)

        ctb = New DataGridTextBoxColumn
        With ctb
            .MappingName = "iCountry"
            .HeaderText = "Country"
            .Width = 100
        End With
        dta.GridColumnStyles.Add(ctb)


        ctb = New DataGridTextBoxColumn
        With ctb
            .MappingName = "iTypeDescription"
            .HeaderText = "Type"
            .Width = 100
        End With
        dta.GridColumnStyles.Add(ctb)

        ctb = New DataGridTextBoxColumn
        With ctb
            .MappingName = "iConditionDescription"
            .HeaderText = "Condition"
            .Width = 100
        End With
        dta.GridColumnStyles.Add(ctb)

        ctb = New DataGridTextBoxColumn
        With ctb
            .MappingName = "iGroupDescription"
            .HeaderText = "Group"
            .Width = 100
        End With
        dta.GridColumnStyles.Add(ctb)

        ctb = New DataGridTextBoxColumn
        With ctb
            .MappingName = "iHinged"
            .HeaderText = "Hinged"
            .Width = 100
        End With
        dta.GridColumnStyles.Add(ctb)

        ctb = New DataGridTextBoxColumn
        With ctb
            .MappingName = "iGum"
            .HeaderText = "Gum"
            .Width = 100
        End With
        dta.GridColumnStyles.Add(ctb)

        ctb = New DataGridTextBoxColumn
        With ctb
            .MappingName = "iCancellation"
            .HeaderText = "Cancellation"
            .Width = 100
        End With
        dta.GridColumnStyles.Add(ctb)

        ctb = New DataGridTextBoxColumn
        With ctb
            .MappingName = "iIssued_By"
            .HeaderText = "Issued By"
            .Width = 100
        End With
        dta.GridColumnStyles.Add(ctb)

        ctb = New DataGridTextBoxColumn
        With ctb
            .MappingName = "iFaults"
            .HeaderText = "Faults"
            .Width = 100
        End With
        dta.GridColumnStyles.Add(ctb)

        ctb = New DataGridTextBoxColumn
        With ctb
            .MappingName = "iFace_Value"
            .HeaderText = "Face Value"
            .Width = 100
        End With
        dta.GridColumnStyles.Add(ctb)

        ctb = New DataGridTextBoxColumn
        With ctb
            .MappingName = "iMarket_Value"
            .HeaderText = "Market Value"
            .Width = 100
        End With
        dta.GridColumnStyles.Add(ctb)

        ctb = New DataGridTextBoxColumn
        With ctb
            .MappingName = "iCost"
            .HeaderText = "Cost"
            .Width = 100
        End With
        dta.GridColumnStyles.Add(ctb)


        ' Widths are in pixels: Description, Remarks and Image get 200, Purchased and Year 75,
        ' Record 50, and the rest 100.
        ctb = New DataGridTextBoxColumn
        With ctb
            .MappingName = "iPurchased"
            .HeaderText = "Purchased"
            .Width = 75
        End With
        dta.GridColumnStyles.Add(ctb)

        ctb = New DataGridTextBoxColumn
        With ctb
            .MappingName = "iQuantity"
            .HeaderText = "Quantity"
            .Width = 100
        End With
        dta.GridColumnStyles.Add(ctb)

        ctb = New DataGridTextBoxColumn
        With ctb
            .MappingName = "iCatalog"
            .HeaderText = "Catalog"
            .Width = 100
        End With
        dta.GridColumnStyles.Add(ctb)

        ctb = New DataGridTextBoxColumn
        With ctb
            .MappingName = "iYear"
            .HeaderText = "Year"
            .Width = 75
        End With
        dta.GridColumnStyles.Add(ctb)

        ctb = New DataGridTextBoxColumn
        With ctb
            .MappingName = "iTopic"
            .HeaderText = "Topic"
            .Width = 100
        End With
        dta.GridColumnStyles.Add(ctb)

        ctb = New DataGridTextBoxColumn
        With ctb
            .MappingName = "iRemarks"
            .HeaderText = "Remarks"
            .Width = 200
        End With
        dta.GridColumnStyles.Add(ctb)

        ctb = New DataGridTextBoxColumn
        With ctb
            .MappingName = "iImage"
            .HeaderText = "Image"
            .Width = 200
        End With
        dta.GridColumnStyles.Add(ctb)

        ctb = New DataGridTextBoxColumn
        With ctb
            ' The record id is added last and narrowest, so it sits at the far right of the grid.
            .MappingName = "iRecordId"
            .HeaderText = "Record"
            .Width = 50
        End With
        dta.GridColumnStyles.Add(ctb)

        ' The table style is added before DataSource is set, so the grid uses it as soon as it
        ' binds dtRecords.
        dgdEnquire.TableStyles.Add(dta)
        ' The grid uses the form's BindingContext and the same dtRecords object, so this manager
        ' follows the grid's current row.
        myCurrencyManager = CType(Me.BindingContext(dtRecords), CurrencyManager)
        dgdEnquire.DataSource = dtRecords

        ' Runs after grid setup to refill the three detail combos that ClearVisuals emptied.
        LoadDb()

        If gvDemoVersion Then
            lblAbout.Text = "Trial Version (" & gvVersionNo & ")"
            btn_Registration.Visible = True
        Else
            lblAbout.Text = "Version (" & gvVersionNo & ")"
        End If

        'checks if trial version and number of days left
        '-------------
        If gvDemoTimeLeft >= gvDemoTimeLimit And gvDemoVersion Then

            ' gvDemoTimeLeft holds whole days elapsed since the database file was created, not
            ' days left. The trial ends once elapsed days reach gvDemoTimeLimit. Choosing No here,
            ' or entering a wrong serial, closes the main form as soon as Load is done.
            If MsgBox("Trial period has expired." & vbCr & _
               "For information to activate this software visit www.vendor.example or" & vbCr & _
               "Click YES to enter Serial Number.", MsgBoxStyle.YesNo, gvMsgHeader) = MsgBoxResult.Yes Then
                ' On success the session switches to full mode at once, so later checks of
                ' gvDemoVersion treat the program as registered.
                If fDbRegister() = True Then
                    MsgBox("Thank you for registering this product. Full version activated.", 0, gvMsgHeader)
                    gvDemoVersion = False
                    btn_Registration.Visible = False
                    lblAbout.Text = "Version (" & gvVersionNo & ")"
                Else
                    MsgBox("Incorrect Serial No.", 0, gvMsgHeader)
                    ' Close is queued with BeginInvoke so it runs after Load returns, instead of
                    ' closing the form while it is still being loaded.
                    Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))

                End If
            Else
                Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
            End If
        ElseIf gvDemoTimeLeft < gvDemoTimeLimit And gvDemoVersion Then
            ' Days left is the limit minus elapsed days; with a limit of 30 and 29 days elapsed
            ' this gives 1 and the text "1 day ", and with 10 days elapsed it gives "20 days ".
            Dim nDateLeft As Short = CShort(gvDemoTimeLimit - gvDemoTimeLeft)
            Dim sDateLeft As String
            If nDateLeft = 1 Then
                sDateLeft = CStr(nDateLeft) & " day "
            Else
                sDateLeft = CStr(nDateLeft) & " days "
            End If
            ' The trailing space in sDateLeft keeps the count apart from "remaining".
            MsgBox("You have " & sDateLeft & "remaining to try this software.", 0, gvMsgHeader)
        End If

    End Sub

    Private Sub mitExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitExit.Click
        Me.Close()
    End Sub
    Public Sub tbrMain_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbrMain.ButtonClick

        ' Cases go by the button's position in tbrMain, so reordering the toolbar buttons changes
        ' which panel each one opens.
        Select Case tbrMain.Buttons.IndexOf(e.Button)
            Case 0
                Me.ShowPanel(pnlSearch)
            Case 1
                Me.ShowPanel(pnlEnquire)
            Case 2
                Me.ShowPanel(pnlView)
            Case 3
                ' A pending insert or edit is handed to SetBrowse; when the form is already
                ' browsing, the enquiry buttons are reset and the mode is set again before the
                ' Post panel is shown.
                If gvInputMode <> "Browse" Then

                    SetBrowse()
                Else
                    EnqButtonBrowse()
                    gvInputMode = "Browse"

                End If

                Me.ShowPanel(pnlPost)

            Case 4
                ' Leaving an unfinished details edit for maintenance clears the view details and
                ' resets the enquiry buttons first, so no half-entered record stays on the details
                ' screen.
                If gvInputMode <> "Browse" Then
                    ClearViewDetails()
                    EnqButtonBrowse()
                End If
                ' Index 0 is the no-table entry; if the index changes, its handler empties
                ' lbxMaint and clears the gvInput table and field names.
                cboMaint.SelectedIndex = 0
                gvInputMode = "Browse"
                MaintButtonBrowse()


                Me.ShowPanel(pnlMaintenance)

            Case Else
        End Select

    End Sub
    ''' <summary>
    ''' Panels other than View and Post are only brought to the front. Both branches disable all
    ''' four detail panels and bring tclDetails in front, differing only in colour: light green for
    ''' View, light blue for Post.
    ''' </summary>
    Private Sub ShowPanel(ByRef PanelName As Panel)
        PanelName.BringToFront()

        If PanelName.Text = "View" Then
            pnlDetails_Main.BackColor = Color.FromArgb(140, 255, 140)
            pnlDetails_Other.BackColor = Color.FromArgb(140, 255, 140)
            pnlDetails_Other2.BackColor = Color.FromArgb(140, 255, 140)
            pnlDetails_image.BackColor = Color.FromArgb(140, 255, 140)
            pnlDetails_Main.Enabled = False
            pnlDetails_Other.Enabled = False
            pnlDetails_Other2.Enabled = False
            pnlDetails_image.Enabled = False

            tclDetails.BringToFront()

        ElseIf PanelName.Text = "Post" Then
            pnlDetails_Main.BackColor = Color.FromArgb(148, 214, 255)
            pnlDetails_Other.BackColor = Color.FromArgb(148, 214, 255)
            pnlDetails_Other2.BackColor = Color.FromArgb(148, 214, 255)
            pnlDetails_image.BackColor = Color.FromArgb(148, 214, 255)
            pnlDetails_Main.Enabled = False
            pnlDetails_Other.Enabled = False
            pnlDetails_Other2.Enabled = False
            pnlDetails_image.Enabled = False

            tclDetails.BringToFront()
        End If


    End Sub
    ''' <summary>
    ''' Fills the detail combos from the three lookup tables; Update and Delete use the same helper
    ''' with both lbxMaint and a combo so the two stay in step.
    ''' </summary>
    Public Sub LoadDb()
        pLoadDBMaintenance("tGroup", cboDetails_Group)
        pLoadDBMaintenance("tCondition", cboDetails_Condition)
        pLoadDBMaintenance("tType", cboDetails_Type)

    End Sub

    Private Sub mitSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitSearch.Click
        Me.ShowPanel(pnlSearch)
    End Sub

    Private Sub mitView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitView.Click
        Me.ShowPanel(pnlView)


    End Sub

    Private Sub mitEnquire_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitEnquire.Click
        Me.ShowPanel(pnlEnquire)

    End Sub

    Private Sub mitPost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitPost.Click
        EnqButtonBrowse()
        gvInputMode = "Browse"

        Me.ShowPanel(pnlPost)
    End Sub

    Private Sub mitAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitAbout.Click
        Me.ShowPanel(pnlAbout)
    End Sub

    Private Sub mitDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitDatabase.Click
        ' The search criteria are cleared before the database options form opens alongside this
        ' one.
        ClearSearch()
        ' The database options form opens without blocking, so this form stays usable behind it.
        Dim frmDatabase As New frmDB
        frmDatabase.Show()
    End Sub

    Private Sub mitMaint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitMaint.Click
        cboMaint.SelectedIndex = 0
        gvInputMode = "Browse"
        MaintButtonBrowse()


        Me.ShowPanel(pnlMaintenance)
    End Sub
    Private Sub mitImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitImport.Click
        ClearSearch()
        ' Like the database form, the import form is shown without blocking this form.
        Dim frmImports As New frmImport
        frmImports.Show()
    End Sub
    ''' <summary>
    ''' Browse state is the mirror of MaintButtonUpdate: each button enabled here is disabled there
    ''' and the reverse, impMenu is enabled only in update state, and only browse clears txtMaint.
    ''' </summary>
    Public Sub MaintButtonBrowse()
        btnMaint_Insert.Enabled = True
        btnMaint_Edit.Enabled = True
        btnMaint_Update.Enabled = False
        btnMaint_Cancel.Enabled = False
        btnMaint_Delete.Enabled = True
        txtMaint.Text = ""
        txtMaint.ReadOnly = True
        cboMaint.Enabled = True
        lbxMaint.Enabled = True
        impMenu.Enabled = False
    End Sub
    Public Sub MaintButtonUpdate()
        btnMaint_Insert.Enabled = False
        btnMaint_Edit.Enabled = False
        btnMaint_Update.Enabled = True
        btnMaint_Cancel.Enabled = True
        btnMaint_Delete.Enabled = False
        txtMaint.ReadOnly = False
        cboMaint.Enabled = False
        lbxMaint.Enabled = False
        impMenu.Enabled = True
    End Sub
    Private Sub btnMaint_Insert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMaint_Insert.Click
        ' Index 0 has no table behind it, so a list type must be chosen before an insert can be
        ' written.
        If cboMaint.SelectedIndex = 0 Then
            MsgBox("Please select maintenance type.", MsgBoxStyle.OkOnly, gvMsgHeader)
            cboMaint.Focus()
            Exit Sub
        End If
        ' gvInputMode is read later by pUpdateDbMaintenance and by the txtMaint LostFocus check to
        ' know an insert is in progress.
        gvInputMode = "Insert"
        MaintButtonUpdate()

        ' The box is cleared for the new description; gvCurrentId keeps the id of the last chosen
        ' row and is still passed to the update helper.
        txtMaint.Text = ""
        txtMaint.Focus()
    End Sub
    Private Sub btnMaint_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMaint_Cancel.Click
        gvInputMode = "Browse"
        MaintButtonBrowse()

    End Sub
    Private Sub btnMaint_Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMaint_Edit.Click
        ' "<NA>" is the default entry and may not be edited; empty text means no row is chosen,
        ' since browse state clears the box.
        If txtMaint.Text = "<NA>" Then
            MsgBox("Cannot edit default record.", MsgBoxStyle.OkOnly, gvMsgHeader)
            Exit Sub

        ElseIf txtMaint.Text = "" Then
            MsgBox("Please select a description to edit.", MsgBoxStyle.OkOnly, gvMsgHeader)
            Exit Sub
        End If

        gvInputMode = "Edit"
        MaintButtonUpdate()

        txtMaint.Focus()
    End Sub
    Private Sub txtMaint_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMaint.LostFocus

        ' Validation is skipped in browse mode, for blank text, and while Cancel has focus or, as
        ' Mono focuses it only after this, is being clicked. Without the Cancel check, a rejected
        ' description would pull focus back and Cancel could not be clicked.
        If gvInputMode = "Browse" Or txtMaint.Text = "" Or btnMaint_Cancel.Focused Or (MouseButtons = MouseButtons.Left And btnMaint_Cancel.RectangleToScreen(btnMaint_Cancel.ClientRectangle).Contains(MousePosition)) Then
            Exit Sub
        End If

        ' fCheckRecord gets the table, id field, typed text, text field and current id; a False
        ' result pulls focus back, so the user stays in the box until the text passes or Cancel is
        ' used.
        If Not fCheckRecord(gvInputTable, gvInputIdField, txtMaint.Text, gvInputTextField, gvCurrentId) Then txtMaint.Focus()

    End Sub

    Private Sub cboMaint_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMaint.SelectedIndexChanged
        lbxMaint.Items.Clear()

        ' Every list uses iDescription as its text field; gvCurrentId goes back to 0 on each
        ' change so an id from the previously shown table is not carried into Edit or Delete.
        Select Case cboMaint.SelectedIndex
            Case 0
                gvInputTable = ""
                gvInputIdField = ""
                gvInputTextField = ""
                gvCurrentId = 0
                gvInputMode = "Browse"
            Case 1
                gvInputTable = "tGroup"
                gvInputIdField = "iGroupId"
                gvInputTextField = "iDescription"
                gvCurrentId = 0
                gvInputMode = "Browse"

                pLoadDBMaintenance(gvInputTable, lbxMaint)

            Case 2
                gvInputTable = "tType"
                gvInputIdField = "iTypeId"
                gvInputTextField = "iDescription"
                gvCurrentId = 0
                gvInputMode = "Browse"
                pLoadDBMaintenance(gvInputTable, lbxMaint)

            Case 3
                gvInputTable = "tCondition"
                gvInputIdField = "iConditionId"
                gvInputTextField = "iDescription"
                gvCurrentId = 0
                gvInputMode = "Browse"

                pLoadDBMaintenance(gvInputTable, lbxMaint)

        End Select
    End Sub

    Private Sub lbxMaint_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbxMaint.SelectedIndexChanged

        ' Clearing lbxMaint's items leaves no selection and index -1, which this guard ignores.
        If lbxMaint.SelectedIndex < 0 Then Exit Sub

        txtMaint.Text = CStr(lbxMaint.Items(lbxMaint.SelectedIndex))
        ' The id is looked up by the description text, so it depends on the description
        ' identifying one row in the table.
        gvCurrentId = fRetrieveId(gvInputTable, gvInputIdField, txtMaint.Text, gvInputTextField)

    End Sub
    Private Sub btnMaint_Update_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMaint_Update.Click

        If txtMaint.Text = "" Then
            MsgBox("Please enter description.", MsgBoxStyle.OkOnly, gvMsgHeader)
            txtMaint.Focus()
            Exit Sub
        End If

        ' The mode passed decides between insert and edit; the id is sent as a string and is the
        ' last selected row's id, or 0 after a list type change.
        pUpdateDbMaintenance(gvInputMode, gvInputTable, gvInputTextField, txtMaint.Text, CStr(gvCurrentId), gvInputIdField)

        ' The changed table is reloaded into both lbxMaint and its detail combo, so the details
        ' screen sees the new list without a restart.
        Select Case gvInputTable
            Case "tGroup"
                pLoadDBMaintenance("tGroup", lbxMaint, cboDetails_Group)
            Case "tCondition"
                pLoadDBMaintenance("tCondition", lbxMaint, cboDetails_Condition)
            Case "tType"
                pLoadDBMaintenance("tType", lbxMaint, cboDetails_Type)
        End Select

        gvInputMode = "Browse"
        MaintButtonBrowse()

    End Sub

    Private Sub btnMaint_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMaint_Delete.Click
        Dim sId As String


        If txtMaint.Text = "<NA>" Then
            MsgBox("Cannot delete default record.", MsgBoxStyle.OkOnly, gvMsgHeader)
            Exit Sub

        ElseIf txtMaint.Text = "" Then
            MsgBox("Please select a description to delete.", MsgBoxStyle.OkOnly, gvMsgHeader)
            Exit Sub
        End If

        ' These id field names match the ones cboMaint_SelectedIndexChanged stores in
        ' gvInputIdField for the same tables.
        If gvInputTable = "tGroup" Then
            sId = "iGroupId"
        ElseIf gvInputTable = "tType" Then
            sId = "iTypeId"
        ElseIf gvInputTable = "tCondition" Then
            sId = "iConditionId"
        End If

        ' Both lists are reloaded only when the delete reports success; MaintButtonBrowse runs
        ' either way and clears txtMaint.
        If gfDBDeleteMaintRecord(gvCurrentId, gvInputTable, sId) Then
            Select Case gvInputTable
                Case "tGroup"
                    pLoadDBMaintenance("tGroup", lbxMaint, cboDetails_Group)
                Case "tCondition"
                    pLoadDBMaintenance("tCondition", lbxMaint, cboDetails_Condition)
                Case "tType"
                    pLoadDBMaintenance("tType", lbxMaint, cboDetails_Type)
            End Select


        End If

        MaintButtonBrowse()

    End Sub

    ''' <summary>
    ''' Empties the dataset, maintenance list and detail combos, and puts the enquiry and
    ''' maintenance selectors back on their first entry, before clearing the search and detail
    ''' fields.
    ''' </summary>
    Public Sub ClearVisuals()

        'clear stamps dataset
        dsStamps.Clear()

        cboEnquire_Type.SelectedIndex = 0

        cboMaint.SelectedIndex = 0

        lbxMaint.Items.Clear()

        cboDetails_Group.Items.Clear()
        cboDetails_Condition.Items.Clear()
        cboDetails_Type.Items.Clear()

        ClearSearch()
        ClearViewDetails()

    End Sub
End Class
