''' <summary>
''' Form that reads a delimited .txt file into the database through DatabaseText.pReadFileToDB,
''' either as a real import or as a test run. The user must pick a file and choose a separator
''' before either action button will do anything. Load sets the button captions, and the Act handler
''' reads one of them back to decide whether to import. The Act and Test handlers pass the same
''' arguments except for a single Boolean, and one checkbox per record field goes with them.
''' </summary>
Public Class frmImport

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

#Region "Form Load"

    Private Sub frmImport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The Act handler checks this caption twice: only while it reads "Import" does it demand a
        ' path and make the import call, so changing the text here silently stops importing.
        btnInOut_Act.Text = "Import"
        btnInOut_File.Text = "Open File"
        btnInOut_Test.Visible = True

    End Sub


#End Region

#Region "Import Actions"

    Private Sub btnInOut_File_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInOut_File.Click
        Dim ofd As New OpenFileDialog

        ' Only .txt files are offered; the column separator is chosen separately in the combo box.
        ofd.Filter = "(*.txt)|*.txt"
        ofd.InitialDirectory = "c:\"
        ofd.ShowDialog()

        ' The dialog's result is not checked, so cancelling gives an empty FileName and clears any
        ' earlier path; Act and Test then stop with a prompt.
        txtInOut_Path.Text = ofd.FileName

    End Sub

    Private Sub btnInOut_Act_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInOut_Act.Click

        ' A missing path blocks the action only while the caption is "Import", whereas a missing
        ' separator blocks it in every case.
        If txtInOut_Path.Text = "" And btnInOut_Act.Text = "Import" Then
            MsgBox("Please select file to import.", , gvMsgHeader)
            Exit Sub
        ElseIf cboInOut_Seperator.Text = "" Then
            MsgBox("Please select file seperator.", , gvMsgHeader)
            cboInOut_Seperator.Focus()
            Exit Sub
        End If

        If btnInOut_Act.Text = "Import" Then
            ' The arguments are positional: the third is False here and True in the Test handler,
            ' and the rest are per-field checkbox flags whose order must match pReadFileToDB's
            ' parameters.
            DatabaseText.pReadFileToDB(txtInOut_Path.Text, cboInOut_Seperator.Text, False, _
                                       cbxInOut_Description.Checked, cbxInOut_Country.Checked, _
                                       cbxInOut_Type.Checked, cbxInOut_Condition.Checked, _
                                       cbxInOut_Group.Checked, cbxInOut_Hinged.Checked, _
                                       cbxInOut_Gum.Checked, cbxInOut_Cancel.Checked, _
                                       cbxInOut_Colour.Checked, cbxInOut_Faults.Checked, _
                                       cbxInOut_Face.Checked, cbxInOut_Market.Checked, _
                                       cbxInOut_Cost.Checked, cbxInOut_Purchased.Checked, _
                                       cbxInOut_Quantity.Checked, cbxInOut_Catalog.Checked, _
                                       cbxInOut_Year.Checked, cbxInOut_Topic.Checked, _
                                       cbxInOut_Remarks.Checked, cbxInOut_Image.Checked)
        End If

    End Sub

    Private Sub btnInOut_Test_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInOut_Test.Click

        ' The same checks as Act, but the path is always required because Test does not depend on
        ' any caption.
        If txtInOut_Path.Text = "" Then
            MsgBox("Please select file to test.", , gvMsgHeader)
            Exit Sub
        ElseIf cboInOut_Seperator.Text = "" Then
            MsgBox("Please select file seperator.", , gvMsgHeader)
            cboInOut_Seperator.Focus()
            Exit Sub
        End If

        ' The same call as the import, with the third argument True; keep both checkbox lists
        ' identical when adding a field.
        DatabaseText.pReadFileToDB(txtInOut_Path.Text, cboInOut_Seperator.Text, True, _
                                       cbxInOut_Description.Checked, cbxInOut_Country.Checked, _
                                       cbxInOut_Type.Checked, cbxInOut_Condition.Checked, _
                                       cbxInOut_Group.Checked, cbxInOut_Hinged.Checked, _
                                       cbxInOut_Gum.Checked, cbxInOut_Cancel.Checked, _
                                       cbxInOut_Colour.Checked, cbxInOut_Faults.Checked, _
                                       cbxInOut_Face.Checked, cbxInOut_Market.Checked, _
                                       cbxInOut_Cost.Checked, cbxInOut_Purchased.Checked, _
                                       cbxInOut_Quantity.Checked, cbxInOut_Catalog.Checked, _
                                       cbxInOut_Year.Checked, cbxInOut_Topic.Checked, _
                                       cbxInOut_Remarks.Checked, cbxInOut_Image.Checked)


    End Sub

#End Region

End Class
