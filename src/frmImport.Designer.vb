Partial Class frmImport
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents cbxInOut_Condition As System.Windows.Forms.CheckBox
    Friend WithEvents cbxInOut_Type As System.Windows.Forms.CheckBox
    Friend WithEvents cbxInOut_Country As System.Windows.Forms.CheckBox
    Friend WithEvents cbxInOut_Description As System.Windows.Forms.CheckBox
    Friend WithEvents cbxInOut_Topic As System.Windows.Forms.CheckBox
    Friend WithEvents cbxInOut_Year As System.Windows.Forms.CheckBox
    Friend WithEvents cbxInOut_Catalog As System.Windows.Forms.CheckBox
    Friend WithEvents cbxInOut_Remarks As System.Windows.Forms.CheckBox
    Friend WithEvents cbxInOut_Quantity As System.Windows.Forms.CheckBox
    Friend WithEvents cbxInOut_Purchased As System.Windows.Forms.CheckBox
    Friend WithEvents cbxInOut_Face As System.Windows.Forms.CheckBox
    Friend WithEvents cbxInOut_Faults As System.Windows.Forms.CheckBox
    Friend WithEvents cbxInOut_Colour As System.Windows.Forms.CheckBox
    Friend WithEvents cbxInOut_Cancel As System.Windows.Forms.CheckBox
    Friend WithEvents cbxInOut_Gum As System.Windows.Forms.CheckBox
    Friend WithEvents cbxInOut_Hinged As System.Windows.Forms.CheckBox
    Friend WithEvents cbxInOut_Group As System.Windows.Forms.CheckBox
    Friend WithEvents cbxInOut_Market As System.Windows.Forms.CheckBox
    Friend WithEvents cbxInOut_Cost As System.Windows.Forms.CheckBox
    Friend WithEvents pnlInOut As System.Windows.Forms.Panel
    Friend WithEvents cbxInOut_Image As System.Windows.Forms.CheckBox
    Friend WithEvents btnInOut_Act As System.Windows.Forms.Button
    Friend WithEvents btnInOut_File As System.Windows.Forms.Button
    Friend WithEvents txtInOut_Path As System.Windows.Forms.TextBox
    Friend WithEvents btnInOut_Test As System.Windows.Forms.Button
    Friend WithEvents cboInOut_Seperator As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents pbxInOut_Import As System.Windows.Forms.PictureBox

#Region "Designer"

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmImport))
        Me.pnlInOut = New System.Windows.Forms.Panel()
        Me.cbxInOut_Cost = New System.Windows.Forms.CheckBox()
        Me.cbxInOut_Market = New System.Windows.Forms.CheckBox()
        Me.cbxInOut_Image = New System.Windows.Forms.CheckBox()
        Me.btnInOut_Act = New System.Windows.Forms.Button()
        Me.btnInOut_File = New System.Windows.Forms.Button()
        Me.txtInOut_Path = New System.Windows.Forms.TextBox()
        Me.btnInOut_Test = New System.Windows.Forms.Button()
        Me.cboInOut_Seperator = New System.Windows.Forms.ComboBox()
        Me.cbxInOut_Topic = New System.Windows.Forms.CheckBox()
        Me.cbxInOut_Year = New System.Windows.Forms.CheckBox()
        Me.cbxInOut_Catalog = New System.Windows.Forms.CheckBox()
        Me.cbxInOut_Remarks = New System.Windows.Forms.CheckBox()
        Me.cbxInOut_Quantity = New System.Windows.Forms.CheckBox()
        Me.cbxInOut_Purchased = New System.Windows.Forms.CheckBox()
        Me.cbxInOut_Face = New System.Windows.Forms.CheckBox()
        Me.cbxInOut_Faults = New System.Windows.Forms.CheckBox()
        Me.cbxInOut_Colour = New System.Windows.Forms.CheckBox()
        Me.cbxInOut_Cancel = New System.Windows.Forms.CheckBox()
        Me.cbxInOut_Gum = New System.Windows.Forms.CheckBox()
        Me.cbxInOut_Hinged = New System.Windows.Forms.CheckBox()
        Me.cbxInOut_Group = New System.Windows.Forms.CheckBox()
        Me.cbxInOut_Condition = New System.Windows.Forms.CheckBox()
        Me.cbxInOut_Type = New System.Windows.Forms.CheckBox()
        Me.cbxInOut_Country = New System.Windows.Forms.CheckBox()
        Me.cbxInOut_Description = New System.Windows.Forms.CheckBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.pbxInOut_Import = New System.Windows.Forms.PictureBox()
        '
        'pnlInOut
        '
        Me.pnlInOut.BackColor = System.Drawing.Color.Khaki
        Me.pnlInOut.Controls.Add(Me.btnInOut_File)
        Me.pnlInOut.Controls.Add(Me.cbxInOut_Market)
        Me.pnlInOut.Controls.Add(Me.cbxInOut_Image)
        Me.pnlInOut.Controls.Add(Me.btnInOut_Act)
        Me.pnlInOut.Controls.Add(Me.txtInOut_Path)
        Me.pnlInOut.Controls.Add(Me.btnInOut_Test)
        Me.pnlInOut.Controls.Add(Me.cboInOut_Seperator)
        Me.pnlInOut.Controls.Add(Me.cbxInOut_Topic)
        Me.pnlInOut.Controls.Add(Me.cbxInOut_Year)
        Me.pnlInOut.Controls.Add(Me.cbxInOut_Catalog)
        Me.pnlInOut.Controls.Add(Me.cbxInOut_Remarks)
        Me.pnlInOut.Controls.Add(Me.cbxInOut_Quantity)
        Me.pnlInOut.Controls.Add(Me.cbxInOut_Purchased)
        Me.pnlInOut.Controls.Add(Me.cbxInOut_Face)
        Me.pnlInOut.Controls.Add(Me.cbxInOut_Faults)
        Me.pnlInOut.Controls.Add(Me.cbxInOut_Colour)
        Me.pnlInOut.Controls.Add(Me.cbxInOut_Cancel)
        Me.pnlInOut.Controls.Add(Me.cbxInOut_Gum)
        Me.pnlInOut.Controls.Add(Me.cbxInOut_Hinged)
        Me.pnlInOut.Controls.Add(Me.cbxInOut_Group)
        Me.pnlInOut.Controls.Add(Me.cbxInOut_Condition)
        Me.pnlInOut.Controls.Add(Me.cbxInOut_Type)
        Me.pnlInOut.Controls.Add(Me.cbxInOut_Country)
        Me.pnlInOut.Controls.Add(Me.cbxInOut_Description)
        Me.pnlInOut.Controls.Add(Me.Label18)
        Me.pnlInOut.Controls.Add(Me.pbxInOut_Import)
        Me.pnlInOut.Controls.Add(Me.cbxInOut_Cost)
        Me.pnlInOut.Size = New System.Drawing.Size(256, 297)
        '
        'cbxInOut_Cost
        '
        Me.cbxInOut_Cost.Checked = True
        Me.cbxInOut_Cost.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxInOut_Cost.Location = New System.Drawing.Point(128, 43)
        Me.cbxInOut_Cost.Size = New System.Drawing.Size(104, 20)
        Me.cbxInOut_Cost.Text = "Cost Value"
        '
        'cbxInOut_Market
        '
        Me.cbxInOut_Market.Checked = True
        Me.cbxInOut_Market.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxInOut_Market.Location = New System.Drawing.Point(16, 214)
        Me.cbxInOut_Market.Size = New System.Drawing.Size(112, 20)
        Me.cbxInOut_Market.Text = "Market Value"
        '
        'cbxInOut_Image
        '
        Me.cbxInOut_Image.Checked = True
        Me.cbxInOut_Image.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxInOut_Image.Location = New System.Drawing.Point(128, 165)
        Me.cbxInOut_Image.Size = New System.Drawing.Size(56, 20)
        Me.cbxInOut_Image.Text = "Image"
        '
        'btnInOut_Act
        '
        Me.btnInOut_Act.Location = New System.Drawing.Point(177, 223)
        Me.btnInOut_Act.Size = New System.Drawing.Size(50, 20)
        Me.btnInOut_Act.Text = "Import"
        '
        'btnInOut_File
        '
        Me.btnInOut_File.Location = New System.Drawing.Point(160, 24)
        Me.btnInOut_File.Text = "Open File"
        '
        'txtInOut_Path
        '
        Me.txtInOut_Path.Location = New System.Drawing.Point(16, 3)
        Me.txtInOut_Path.ReadOnly = True
        Me.txtInOut_Path.Size = New System.Drawing.Size(216, 20)
        Me.txtInOut_Path.Text = ""
        '
        'btnInOut_Test
        '
        Me.btnInOut_Test.Location = New System.Drawing.Point(128, 223)
        Me.btnInOut_Test.Size = New System.Drawing.Size(50, 20)
        Me.btnInOut_Test.Text = "Test"
        '
        'cboInOut_Seperator
        '
        Me.cboInOut_Seperator.Items.Add(",")
        Me.cboInOut_Seperator.Items.Add("#")
        Me.cboInOut_Seperator.Items.Add("~")
        Me.cboInOut_Seperator.Items.Add("|")
        Me.cboInOut_Seperator.Location = New System.Drawing.Point(128, 200)
        Me.cboInOut_Seperator.Size = New System.Drawing.Size(100, 21)
        '
        'cbxInOut_Topic
        '
        Me.cbxInOut_Topic.Checked = True
        Me.cbxInOut_Topic.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxInOut_Topic.Location = New System.Drawing.Point(128, 129)
        Me.cbxInOut_Topic.Size = New System.Drawing.Size(72, 20)
        Me.cbxInOut_Topic.Text = "Topic"
        '
        'cbxInOut_Year
        '
        Me.cbxInOut_Year.Checked = True
        Me.cbxInOut_Year.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxInOut_Year.Location = New System.Drawing.Point(128, 112)
        Me.cbxInOut_Year.Size = New System.Drawing.Size(72, 20)
        Me.cbxInOut_Year.Text = "Year"
        '
        'cbxInOut_Catalog
        '
        Me.cbxInOut_Catalog.Checked = True
        Me.cbxInOut_Catalog.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxInOut_Catalog.Location = New System.Drawing.Point(128, 95)
        Me.cbxInOut_Catalog.Size = New System.Drawing.Size(104, 20)
        Me.cbxInOut_Catalog.Text = "Catalog"
        '
        'cbxInOut_Remarks
        '
        Me.cbxInOut_Remarks.Checked = True
        Me.cbxInOut_Remarks.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxInOut_Remarks.Location = New System.Drawing.Point(128, 147)
        Me.cbxInOut_Remarks.Size = New System.Drawing.Size(88, 20)
        Me.cbxInOut_Remarks.Text = "Remarks"
        '
        'cbxInOut_Quantity
        '
        Me.cbxInOut_Quantity.Checked = True
        Me.cbxInOut_Quantity.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxInOut_Quantity.Location = New System.Drawing.Point(128, 78)
        Me.cbxInOut_Quantity.Size = New System.Drawing.Size(104, 20)
        Me.cbxInOut_Quantity.Text = "Quantity"
        '
        'cbxInOut_Purchased
        '
        Me.cbxInOut_Purchased.Checked = True
        Me.cbxInOut_Purchased.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxInOut_Purchased.Location = New System.Drawing.Point(128, 61)
        Me.cbxInOut_Purchased.Size = New System.Drawing.Size(104, 20)
        Me.cbxInOut_Purchased.Text = "Year Purchased"
        '
        'cbxInOut_Face
        '
        Me.cbxInOut_Face.Checked = True
        Me.cbxInOut_Face.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxInOut_Face.Location = New System.Drawing.Point(16, 196)
        Me.cbxInOut_Face.Size = New System.Drawing.Size(112, 20)
        Me.cbxInOut_Face.Text = "Face Value"
        '
        'cbxInOut_Faults
        '
        Me.cbxInOut_Faults.Checked = True
        Me.cbxInOut_Faults.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxInOut_Faults.Location = New System.Drawing.Point(16, 178)
        Me.cbxInOut_Faults.Size = New System.Drawing.Size(72, 20)
        Me.cbxInOut_Faults.Text = "Faults"
        '
        'cbxInOut_Colour
        '
        Me.cbxInOut_Colour.Checked = True
        Me.cbxInOut_Colour.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxInOut_Colour.Location = New System.Drawing.Point(16, 161)
        Me.cbxInOut_Colour.Size = New System.Drawing.Size(80, 20)
        Me.cbxInOut_Colour.Text = "Colour"
        '
        'cbxInOut_Cancel
        '
        Me.cbxInOut_Cancel.Checked = True
        Me.cbxInOut_Cancel.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxInOut_Cancel.Location = New System.Drawing.Point(16, 144)
        Me.cbxInOut_Cancel.Size = New System.Drawing.Size(88, 20)
        Me.cbxInOut_Cancel.Text = "Cancellation"
        '
        'cbxInOut_Gum
        '
        Me.cbxInOut_Gum.Checked = True
        Me.cbxInOut_Gum.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxInOut_Gum.Location = New System.Drawing.Point(16, 127)
        Me.cbxInOut_Gum.Size = New System.Drawing.Size(70, 20)
        Me.cbxInOut_Gum.Text = "Gum"
        '
        'cbxInOut_Hinged
        '
        Me.cbxInOut_Hinged.Checked = True
        Me.cbxInOut_Hinged.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxInOut_Hinged.Location = New System.Drawing.Point(16, 110)
        Me.cbxInOut_Hinged.Size = New System.Drawing.Size(80, 20)
        Me.cbxInOut_Hinged.Text = "Hinged"
        '
        'cbxInOut_Group
        '
        Me.cbxInOut_Group.Checked = True
        Me.cbxInOut_Group.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxInOut_Group.Location = New System.Drawing.Point(16, 93)
        Me.cbxInOut_Group.Size = New System.Drawing.Size(88, 20)
        Me.cbxInOut_Group.Text = "Group"
        '
        'cbxInOut_Condition
        '
        Me.cbxInOut_Condition.Checked = True
        Me.cbxInOut_Condition.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxInOut_Condition.Location = New System.Drawing.Point(16, 76)
        Me.cbxInOut_Condition.Size = New System.Drawing.Size(72, 20)
        Me.cbxInOut_Condition.Text = "Condition"
        '
        'cbxInOut_Type
        '
        Me.cbxInOut_Type.Checked = True
        Me.cbxInOut_Type.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxInOut_Type.Location = New System.Drawing.Point(16, 59)
        Me.cbxInOut_Type.Size = New System.Drawing.Size(70, 20)
        Me.cbxInOut_Type.Text = "Type"
        '
        'cbxInOut_Country
        '
        Me.cbxInOut_Country.Checked = True
        Me.cbxInOut_Country.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxInOut_Country.Location = New System.Drawing.Point(16, 42)
        Me.cbxInOut_Country.Size = New System.Drawing.Size(64, 20)
        Me.cbxInOut_Country.Text = "Country"
        '
        'cbxInOut_Description
        '
        Me.cbxInOut_Description.Checked = True
        Me.cbxInOut_Description.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxInOut_Description.Enabled = False
        Me.cbxInOut_Description.Location = New System.Drawing.Point(16, 25)
        Me.cbxInOut_Description.Size = New System.Drawing.Size(96, 20)
        Me.cbxInOut_Description.Text = "Description"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(128, 184)
        Me.Label18.Text = "File Seperator"
        '
        'pbxInOut_Import
        '
        Me.pbxInOut_Import.Image = CType(resources.GetObject("pbxInOut_Import.Image"), System.Drawing.Image)
        Me.pbxInOut_Import.Location = New System.Drawing.Point(0, 235)
        Me.pbxInOut_Import.Size = New System.Drawing.Size(240, 44)
        '
        'frmImport
        '
        Me.ClientSize = New System.Drawing.Size(240, 279)
        Me.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.Controls.Add(Me.pnlInOut)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Text = "Import"

    End Sub

#End Region

End Class
