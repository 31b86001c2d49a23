Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    #Region "Controls"

    Friend WithEvents cboSearch_Fields3 As System.Windows.Forms.ComboBox
    Friend WithEvents txtSearch_Text2 As System.Windows.Forms.TextBox
    Friend WithEvents cboSearch_Type2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboSearch_Fields2 As System.Windows.Forms.ComboBox
    Friend WithEvents txtSearch_Text1 As System.Windows.Forms.TextBox
    Friend WithEvents cboSearch_Type1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboSearch_Fields1 As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents pnlAbout As System.Windows.Forms.Panel
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents lblAbout As System.Windows.Forms.Label
    Friend WithEvents btnDetails_Browse As System.Windows.Forms.Button
    Friend WithEvents btnEnquire_Type As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btn_Registration As System.Windows.Forms.Button
    Friend WithEvents btnInput_Delete As System.Windows.Forms.Button
    Friend WithEvents btnEnquire_Refresh As System.Windows.Forms.Button
    Friend WithEvents btnEnquire_Export As System.Windows.Forms.Button
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents btnDetails_Clear As System.Windows.Forms.Button
    Friend WithEvents cboDetails_Condition As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnView_Export As System.Windows.Forms.Button
    Friend WithEvents btnInput_Duplicate As System.Windows.Forms.Button
    Friend WithEvents impMenu As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents cboSearch_Order As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnMaint_Delete As System.Windows.Forms.Button
    Friend WithEvents cboDetails_Gum As System.Windows.Forms.ComboBox
    Friend WithEvents tpgOther1 As System.Windows.Forms.TabPage
    Friend WithEvents cboDetails_Hinged As System.Windows.Forms.ComboBox
    Friend WithEvents cboDetails_Cancel As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tpgOther2 As System.Windows.Forms.TabPage
    Friend WithEvents txtDetails_Country As System.Windows.Forms.TextBox
    Friend WithEvents cboDetails_Group As System.Windows.Forms.ComboBox
    Friend WithEvents txtDetails_Quantity As System.Windows.Forms.TextBox
    Friend WithEvents txtDetails_Face As System.Windows.Forms.TextBox
    Friend WithEvents txtDetails_Purchased As System.Windows.Forms.TextBox
    Friend WithEvents txtDetails_Colour As System.Windows.Forms.TextBox
    Friend WithEvents txtDetails_Market As System.Windows.Forms.TextBox
    Friend WithEvents txtDetails_Cost As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtDetails_Topic As System.Windows.Forms.TextBox
    Friend WithEvents txtDetails_Year As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtDetails_Catalog As System.Windows.Forms.TextBox
    Friend WithEvents txtDetails_Remarks As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents pnlDetails_Other2 As System.Windows.Forms.Panel
    Friend WithEvents txtDetails_Faults As System.Windows.Forms.TextBox
    #End Region

End Class
