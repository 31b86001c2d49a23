' Declares the main window of a Windows Forms program. The shared Main starts the message loop
' with a new instance, and the constructor builds the window through InitializeComponent. The
' class holds the menu items, toolbar and buttons, panels, tab pages, grid, inputs and a
' CurrencyManager as fields. Because every control field is WithEvents, any Sub in the class with
' a matching Handles clause is attached each time that field is assigned, and detached from the
' old control.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Application.Run blocks this thread while it pumps window messages, and returns only when the
    ''' form closes, so the program ends when Main returns.
    ''' </summary>
    Public Shared Sub Main()
        System.Windows.Forms.Application.Run(New frmMain())
    End Sub 'Main

    ''' <summary>
    ''' The menu uses the classic MainMenu and MenuItem types. Each MenuItem raises Click, which a
    ''' Handles clause on these WithEvents fields can receive.
    ''' </summary>
    Friend WithEvents mmuMain As System.Windows.Forms.MainMenu
    Friend WithEvents mitFile As System.Windows.Forms.MenuItem
    Friend WithEvents mitExit As System.Windows.Forms.MenuItem

#Region " Main Menu "
    Public Sub New()
        ' VB requires MyBase.New to be the first statement, so the Form base is fully built before
        ' InitializeComponent adds controls to it.
        MyBase.New()
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Forwards straight to Form.Dispose, which disposes the child controls. disposing is True when
    ''' called through Dispose and False when called from finalization.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' A ToolBar draws each button's icon by that button's ImageIndex into the ImageList assigned
    ''' to the ToolBar.
    ''' </summary>
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents tbrMain As System.Windows.Forms.ToolBar
    Friend WithEvents tbbSearch As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbView As System.Windows.Forms.ToolBarButton
    Friend WithEvents mitAction As System.Windows.Forms.MenuItem
    Friend WithEvents mitSearch As System.Windows.Forms.MenuItem
    Friend WithEvents mitView As System.Windows.Forms.MenuItem
    Friend WithEvents mitEnquire As System.Windows.Forms.MenuItem
    Friend WithEvents mitAbout As System.Windows.Forms.MenuItem
#End Region

#Region " Post Form "
    Friend WithEvents pnlView As System.Windows.Forms.Panel
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents tbbEnquire As System.Windows.Forms.ToolBarButton
#End Region

#Region " Enquire Form "
    Friend WithEvents pnlEnquire As System.Windows.Forms.Panel
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents pnlPost As System.Windows.Forms.Panel
    Friend WithEvents tbbPost As System.Windows.Forms.ToolBarButton
#End Region

    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem

    Friend WithEvents mitPost As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem

    Friend WithEvents mitDatabase As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents cboEnquire_Type As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' A TabControl shows one TabPage at a time, and SelectedIndex picks which one.
    ''' </summary>
    Friend WithEvents tclDetails As System.Windows.Forms.TabControl
    Friend WithEvents tpgMain As System.Windows.Forms.TabPage
    Friend WithEvents tpgImage As System.Windows.Forms.TabPage
    Friend WithEvents pnlDetails_Main As System.Windows.Forms.Panel
    Friend WithEvents pnlDetails_Other As System.Windows.Forms.Panel
    Friend WithEvents pnlDetails_image As System.Windows.Forms.Panel
    Friend WithEvents txtDetails_Title As System.Windows.Forms.TextBox
    Friend WithEvents txtDetails_Path As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cboDetails_Type As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label25 As Label
    Friend WithEvents pbxDetails_Image As System.Windows.Forms.PictureBox
    Friend WithEvents pnlMaintenance As System.Windows.Forms.Panel
    Friend WithEvents lbxMaint As System.Windows.Forms.ListBox
    Friend WithEvents txtMaint As System.Windows.Forms.TextBox
    Friend WithEvents btnMaint_Insert As System.Windows.Forms.Button
    Friend WithEvents btnMaint_Edit As System.Windows.Forms.Button
    Friend WithEvents btnMaint_Update As System.Windows.Forms.Button
    Friend WithEvents btnMaint_Cancel As System.Windows.Forms.Button
    Friend WithEvents mitMaint As System.Windows.Forms.MenuItem
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents tbbMaint As System.Windows.Forms.ToolBarButton
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents mitImport As MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents cboMaint As System.Windows.Forms.ComboBox

#Region " Enquire Form "
    Friend WithEvents btnView_Next As System.Windows.Forms.Button
    Friend WithEvents btnView_prior As System.Windows.Forms.Button
    Friend WithEvents btnView_Start As System.Windows.Forms.Button
    Friend WithEvents btnInput_Cancel As System.Windows.Forms.Button
    Friend WithEvents btnInput_Update As System.Windows.Forms.Button
    Friend WithEvents btnInput_Edit As System.Windows.Forms.Button
    Friend WithEvents btnInput_Insert As System.Windows.Forms.Button
    ''' <summary>
    ''' DataGrid is the classic grid. Binding it gives its data source a CurrencyManager that tracks
    ''' the selected row.
    ''' </summary>
    Friend WithEvents dgdEnquire As System.Windows.Forms.DataGrid
    Friend WithEvents btnSearch_Cancel As System.Windows.Forms.Button
    Friend WithEvents lblSearch_Found As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents btnSearch_Search As System.Windows.Forms.Button
    Friend WithEvents txtSearch_Text3 As System.Windows.Forms.TextBox
    Friend WithEvents cboSearch_Type3 As System.Windows.Forms.ComboBox
#End Region
    Friend WithEvents btnView_End As System.Windows.Forms.Button

#Region " Enquire Form "
    ''' <summary>
    ''' A CurrencyManager keeps one zero-based Position for a bound list. Changing Position moves
    ''' every control bound to the same source through the same BindingContext. Position is clamped
    ''' to the range 0 through Count minus 1. For example, with 5 rows, setting Position to 7 leaves
    ''' it at 4, and setting it to -2 leaves it at 0.
    ''' </summary>
    Private myCurrencyManager As System.Windows.Forms.CurrencyManager

#End Region
End Class 'frmMain
