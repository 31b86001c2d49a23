''' <summary>
''' Holds the program's shared state in public module fields, so every form reads and writes one
''' copy: settings, current record and lookup ids, sample pick-list values and an in-memory record
''' table. pGetCurrentFolder fills gvCurrentFolder and gvApplicationPath from the running assembly's
''' location. The DataSet dsStamps and its table tRecords exist as soon as the module is first
''' touched. The table has no columns until pDeclareColumns runs, so that call must come before rows
''' are added or columns are read by name. ShowWaitCursor switches the wait cursor on and off around
''' long work.
''' </summary>
Module Declarations

    '*******************************************************************
    '* Demo Information
    '*******************************************************************

    Public gvVersionNo As String = "1.02"
    ''' <summary>
    ''' Unlike the folder variables, this is a Const holding an absolute path under the Windows
    ''' folder. It does not depend on gvCurrentFolder and cannot change at run time.
    ''' </summary>
    Public Const gvFileName As String = "\Windows\mysound.wav"
    Public gvCurrentFolder As String
    Public gvCurrentDatabase As String
    Public gvStoreFolder As String
    Public gvDemoVersion As Boolean
    ''' <summary>
    ''' gvDemoTimeLimit further down holds the limit of 30 days. This field has no initial value, so
    ''' it stays 0 until some code assigns it.
    ''' </summary>
    Public gvDemoTimeLeft As Integer

    '*******************************************************************
    '* Public Variables
    '*******************************************************************

    Public gvInputMode As String
    ''' <summary>
    ''' These fields have no initial value and start as Nothing or 0. Because they are module-level,
    ''' a value set by one form is seen by every later caller until it is overwritten.
    ''' </summary>
    Public gvInputTable As String
    Public gvInputIdField As String
    Public gvInputTextField As String
    Public gvCurrentId As Integer
    Public gvRecordId As Integer
    Public gvTypeId As Integer
    Public gvGroupId As Integer
    Public gvConditionId As Integer
    ''' <summary>
    ''' Declared but not created here, so it is Nothing until some code assigns a new ArrayList to
    ''' it.
    ''' </summary>
    Public MyArray As ArrayList
    Public gvApplicationPath As String

    '*******************************************************************
    '* Settings Page - Data Identifiers
    '*******************************************************************

    Public gvGroupSamples() As String = New String() {"<NA>", "Group", _
        "Se-tenant", "Block", "Booklet Pane", "Pane", "Sheet", "Envelope", _
        "Numbered Plate Block", "Full Booklet", "Other"}

    ''' <summary>
    ''' Each sample list starts with "&lt;NA&gt;" at index 0, so real choices begin at index 1. The
    ''' group list has 11 entries (0 to 10), this condition list has 7 (0 to 6) and the type list
    ''' below has 11.
    ''' </summary>
    Public gvConditionSamples() As String = New String() {"<NA>", "Superb", _
        "Fine", "Very Fine", "Fine-Very Fine", "Good", "Poor"}

    Public gvTypeSamples() As String = New String() {"<NA>", "Commemorative", _
        "Regular", "Coil", "Air Mail", "Special Delivery", "Postage Due", _
        "Revenue Stamp", "Official Stamp", "Souvenir Stamp", "Other"}

    '*******************************************************************
    '* Message Titles
    '*******************************************************************

    Public gvMsgHeader As String = "Selnorex Stamps"

    '*******************************************************************
    '* Database Name
    '*******************************************************************

    Public gvDatabaseName As String = "data.sdf"

    '*******************************************************************
    '* Export Seperator
    '*******************************************************************

    Public gvSeperator As String = ","

    '*******************************************************************
    '* Demo Time Limit ( Measured in Days )
    '*******************************************************************

    Public gvDemoTimeLimit As Integer = 30

    '*******************************************************************
    '* Software Serial Numbers
    '*******************************************************************

    Public gvSerial1 As String = "DB.Build:298-564-015"
    Public gvSerial2 As String = "DB.Build:298-654-015"
    Public gvSerial3 As String = "DB.Build:298-546-015"
    Public gvSerialDemo As String = "DB.Build:298-569-015"

    Public gvSerialA As String = "<SERIAL_KEY_A>"
    Public gvSerialB As String = "<SERIAL_KEY_B>"
    Public gvSerialC As String = "<SERIAL_KEY_C>"

    '*******************************************************************
    '* Define Page Variables
    '*******************************************************************

    Public dsStamps As New DataSet("Stamps")
    ''' <summary>
    ''' Field initializers run in declaration order, so dsStamps exists before this line adds
    ''' "tRecords" to it. dtRecords and dsStamps.Tables("tRecords") are the same table object.
    ''' </summary>
    Public dtRecords As DataTable = dsStamps.Tables.Add("tRecords")

    ''' <summary>
    ''' Each column field stays Nothing until pDeclareColumns creates it. The column names differ
    ''' from the field names; for example, colItems_Condition is named "iConditionDescription".
    ''' </summary>
    Public colItems_RecordId As DataColumn
    Public colItems_Cancellation As DataColumn
    Public colItems_Catalog As DataColumn
    Public colItems_Colour As DataColumn
    Public colItems_Condition As DataColumn
    Public colItems_Cost As DataColumn
    Public colItems_Country As DataColumn
    Public colItems_Description As DataColumn
    Public colItems_FaceValue As DataColumn
    Public colItems_Faults As DataColumn
    Public colItems_Group As DataColumn
    Public colItems_Gum As DataColumn
    Public colItems_Hinged As DataColumn
    Public colItems_MarketValue As DataColumn
    Public colItems_Purchased As DataColumn
    Public colItems_Quantity As DataColumn
    Public colItems_Remarks As DataColumn
    Public colItems_Topic As DataColumn
    Public colItems_Type As DataColumn
    Public colItems_Year As DataColumn
    Public colItems_Image As DataColumn

    ''' <summary>
    ''' If the location held no separator, LastIndexOf would give -1 and the substring length would
    ''' become 0. Both folder variables would then end up empty.
    ''' </summary>
    Sub pGetCurrentFolder()

        '*******************************************************************
        '* Get Current Folder
        '*******************************************************************

        gvCurrentFolder = Reflection.Assembly.GetExecutingAssembly().Location
        ' Everything after the last separator is cut off and the separator itself is kept, so
        ' "\Program Files\Stamps\app.exe" becomes "\Program Files\Stamps\".
        gvCurrentFolder = gvCurrentFolder.Substring(0, gvCurrentFolder. _
            LastIndexOf(IO.Path.DirectorySeparatorChar) + 1)

        ' Both variables hold the same folder with its trailing separator, so a file name such as
        ' gvDatabaseName can be appended without adding a separator.
        gvApplicationPath = gvCurrentFolder

    End Sub

    ''' <summary>
    ''' Shows the wait cursor while the program works, and the default cursor again after.
    ''' </summary>
    Sub ShowWaitCursor(ByVal Show As Boolean)
        ' A call with True needs a later call with False, since nothing here puts the default
        ' cursor back on its own.
        If Show Then
            Cursor.Current = Cursors.WaitCursor
        Else
            Cursor.Current = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Calling this a second time creates new DataColumn objects with names already in tRecords.
    ''' DataColumnCollection.Add rejects those with a DuplicateNameException, so this must run only
    ''' once per table.
    ''' </summary>
    Sub pDeclareColumns()

        '*******************************************************************
        '* Set Declare Columns
        '*******************************************************************

        colItems_RecordId = New DataColumn("iRecordId", _
            Type.GetType("System.Int32"))
        colItems_Cancellation = New DataColumn("iCancellation", _
            Type.GetType("System.String"))
        colItems_Catalog = New DataColumn("iCatalog", _
            Type.GetType("System.String"))
        colItems_Colour = New DataColumn("iColour", _
            Type.GetType("System.String"))
        ' The condition, group and type columns are String columns whose names end in Description.
        ' The table has no integer column for these values.
        colItems_Condition = New DataColumn("iConditionDescription", _
            Type.GetType("System.String"))
        ' Cost, face value and market value use Decimal, which keeps money amounts exact instead
        ' of rounding them as binary floating point would.
        colItems_Cost = New DataColumn("iCost", _
            Type.GetType("System.Decimal"))
        colItems_Country = New DataColumn("iCountry", _
            Type.GetType("System.String"))
        colItems_Description = New DataColumn("iDescription", _
            Type.GetType("System.String"))
        colItems_FaceValue = New DataColumn("iFace_Value", _
            Type.GetType("System.Decimal"))
        colItems_Faults = New DataColumn("iFaults", _
            Type.GetType("System.String"))
        colItems_Group = New DataColumn("iGroupDescription", _
            Type.GetType("System.String"))
        colItems_Gum = New DataColumn("iGum", _
            Type.GetType("System.String"))
        colItems_Hinged = New DataColumn("iHinged", _
            Type.GetType("System.String"))
        colItems_MarketValue = New DataColumn("iMarket_Value", _
            Type.GetType("System.Decimal"))
        ' Purchased, Quantity and Year are Int32 columns, so each holds a whole number.
        colItems_Purchased = New DataColumn("iPurchased", _
            Type.GetType("System.Int32"))
        colItems_Quantity = New DataColumn("iQuantity", _
            Type.GetType("System.Int32"))
        colItems_Remarks = New DataColumn("iRemarks", _
            Type.GetType("System.String"))
        colItems_Topic = New DataColumn("iTopic", _
            Type.GetType("System.String"))
        colItems_Type = New DataColumn("iTypeDescription", _
            Type.GetType("System.String"))
        colItems_Year = New DataColumn("iYear", _
            Type.GetType("System.Int32"))
        ' The image column is a String, so it holds text rather than image bytes.
        colItems_Image = New DataColumn("iImage", _
            Type.GetType("System.String"))

        ' Columns are added in this order, so their ordinal positions run from 0 for iRecordId to
        ' 20 for iImage. Any code that reads columns by index depends on this order.
        dsStamps.Tables("tRecords").Columns.Add(colItems_RecordId)
        dsStamps.Tables("tRecords").Columns.Add(colItems_Cancellation)
        dsStamps.Tables("tRecords").Columns.Add(colItems_Catalog)
        dsStamps.Tables("tRecords").Columns.Add(colItems_Colour)
        dsStamps.Tables("tRecords").Columns.Add(colItems_Condition)
        dsStamps.Tables("tRecords").Columns.Add(colItems_Cost)
        dsStamps.Tables("tRecords").Columns.Add(colItems_Country)
        dsStamps.Tables("tRecords").Columns.Add(colItems_Description)
        dsStamps.Tables("tRecords").Columns.Add(colItems_FaceValue)
        dsStamps.Tables("tRecords").Columns.Add(colItems_Faults)
        dsStamps.Tables("tRecords").Columns.Add(colItems_Group)
        dsStamps.Tables("tRecords").Columns.Add(colItems_Gum)
        dsStamps.Tables("tRecords").Columns.Add(colItems_Hinged)
        dsStamps.Tables("tRecords").Columns.Add(colItems_MarketValue)
        dsStamps.Tables("tRecords").Columns.Add(colItems_Purchased)
        dsStamps.Tables("tRecords").Columns.Add(colItems_Quantity)
        dsStamps.Tables("tRecords").Columns.Add(colItems_Remarks)
        dsStamps.Tables("tRecords").Columns.Add(colItems_Topic)
        dsStamps.Tables("tRecords").Columns.Add(colItems_Type)
        dsStamps.Tables("tRecords").Columns.Add(colItems_Year)
        dsStamps.Tables("tRecords").Columns.Add(colItems_Image)

    End Sub

End Module
