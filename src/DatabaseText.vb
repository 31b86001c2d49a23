''' <summary>
''' Creates, queries and maintains a SQL Server Compact database file of item records in tRecords,
''' with the lookup tables tGroup, tType and tCondition that tRecords refers to by id. pCheckForDB
''' builds the file path from gvCurrentFolder and gvDatabaseName, has pCreateDB build the schema
''' when the file is missing, and sets gvCurrentDatabase, which the later queries, updates and
''' compaction use in their connection strings. Other routines fill list controls from lookup
''' tables, import and export separator-delimited text in one shared field order, write and delete
''' records, compact or move the file, and set demo mode from a stored registration value. Searches
''' load the shared dsStamps data set, while export and row deletion work on the shared dtRecords
''' table. Errors caught here are shown with MsgBox or turned into a return value, and none are
''' rethrown.
''' </summary>
Module DatabaseText

    ''' <summary>
    ''' Makes sure a database file exists at the configured location and points gvCurrentDatabase at
    ''' it. pCreateDB is passed True, so a new file gets the sample group, type and condition rows.
    ''' pCreateDB shows and swallows its own errors, so gvCurrentDatabase is still set when creation
    ''' fails, and the later queries then report their own errors against that path.
    ''' </summary>
    Public Sub pCheckForDB()

        Dim iFileName As String

        'This action gets the current path setting.
        GetPath()
        ' The name is a plain concatenation with no separator added, so gvCurrentFolder has to end
        ' with a path separator for this to name a file inside that folder.
        iFileName = gvCurrentFolder & gvDatabaseName

        Try
            If System.IO.File.Exists(iFileName) = False Then
                ' The wait cursor is switched on here and switched off inside pCreateDB, either
                ' after its last index or in its handlers.
                ShowWaitCursor(True)
                pCreateDB(True, gvDatabaseName)
            End If
            gvCurrentDatabase = iFileName

        Catch Exception As System.IO.IOException
            ShowWaitCursor(False)
            MsgBox(Exception.Message, , gvMsgHeader)

        Catch Exception As Exception
            ShowWaitCursor(False)
            MsgBox(Exception.Message, , gvMsgHeader)

        End Try

    End Sub

    ''' <summary>
    ''' Shows the file size, the file path and the row count of tRecords in the given controls. The
    ''' size is the byte count divided by 1024 and converted with CInt, which rounds halves to even:
    ''' 1536 bytes gives 1.5 and shows "2K", and 2560 bytes gives 2.5 and also shows "2K". The
    ''' FileInfo read is outside the Try, so a missing file raises to the caller before any control
    ''' is changed.
    ''' </summary>
    Public Sub pLoadDbStats(ByRef MySize As Label, ByRef MyRecords As Label, ByRef MyText As TextBox)

        Dim dsFileStat As System.IO.FileInfo

        dsFileStat = New System.IO.FileInfo(gvCurrentDatabase)
        MySize.Text = CInt(dsFileStat.Length / 1024) & "K"
        MyText.Text = gvCurrentDatabase

        Dim dbFirstCon As SqlServerCe.SqlCeConnection
        Dim dbFirstCmd As SqlServerCe.SqlCeCommand

        dbFirstCon = New SqlServerCe.SqlCeConnection("DataSource=" & gvCurrentDatabase)
        dbFirstCmd = dbFirstCon.CreateCommand

        dbFirstCmd.CommandText = "Select Count(*) from trecords"

        Try
            dbFirstCon.Open()
            ' Count(*) always returns one row, and the number is turned into the label text by
            ' implicit conversion.
            MyRecords.Text = dbFirstCmd.ExecuteScalar
        Catch Exception As SqlServerCe.SqlCeException
            ShowWaitCursor(False)
            MsgBox(Exception.Message, , gvMsgHeader)
        Catch Exception As Exception
            ShowWaitCursor(False)
            MsgBox(Exception.Message, , gvMsgHeader)
        Finally
            ' Close runs in Finally also when Open failed; closing a connection that never opened
            ' does not throw.
            dbFirstCon.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Sets gvDemoVersion from the stored registration value: full mode only when GetVersion
    ''' returns gvSerial1, gvSerial2 or gvSerial3, which are the same values fDbRegister writes
    ''' through WriteVersion. Any other value, and any exception while reading it, leaves the
    ''' program in demo mode.
    ''' </summary>
    Public Sub pdbVersion()

        Try
            Dim iUnlock As String
            iUnlock = GetVersion()

            If iUnlock = gvSerial1 Or iUnlock = gvSerial2 Or iUnlock = gvSerial3 Then
                gvDemoVersion = False
            Else
                gvDemoVersion = True
            End If

        Catch Exception As Exception
            ShowWaitCursor(False)
            gvDemoVersion = True
            MsgBox(Exception.Message, , gvMsgHeader)
        End Try

    End Sub

    ''' <summary>
    ''' Returns one aggregate over tRecords as text, chosen by MyEnquiry: 1 highest face value, 2
    ''' highest market value, 3 highest cost, 4 lowest year, 5 the highest record id less 10. A
    ''' value outside 1 to 5 leaves CommandText empty, so the execute fails into one of the handlers
    ''' and the result is "".
    ''' </summary>
    Public Function pLoadRdStats(ByVal MyEnquiry As Integer) As String

        Dim dbFirstCon As SqlServerCe.SqlCeConnection
        Dim dbFirstCmd As SqlServerCe.SqlCeCommand

        dbFirstCon = New SqlServerCe.SqlCeConnection("DataSource=" & gvCurrentDatabase)
        dbFirstCmd = dbFirstCon.CreateCommand

        Select Case MyEnquiry

            Case 1
                dbFirstCmd.CommandText = "Select Max(iFace_Value) from trecords"

            Case 2
                dbFirstCmd.CommandText = "Select Max(iMarket_Value) from trecords"

            Case 3
                dbFirstCmd.CommandText = "Select Max(iCost) from trecords"

            Case 4
                dbFirstCmd.CommandText = "Select Min(iYear) from trecords"

            Case 5
                dbFirstCmd.CommandText = "Select Max(iRecordId)-10 from trecords"

        End Select

        Try
            dbFirstCon.Open()
            ' On an empty table the aggregate is DBNull, and converting DBNull to the String
            ' result throws InvalidCastException; that case is caught below without a message and
            ' returns "", so callers get an empty string instead of a popup.
            pLoadRdStats = dbFirstCmd.ExecuteScalar
        Catch Exception As SqlServerCe.SqlCeException
            ShowWaitCursor(False)
            pLoadRdStats = ""
            MsgBox(Exception.Message, , gvMsgHeader)
        Catch Exception As InvalidCastException
            ShowWaitCursor(False)
            pLoadRdStats = ""
        Catch Exception As Exception
            ShowWaitCursor(False)
            pLoadRdStats = ""
            MsgBox(Exception.Message, , gvMsgHeader)
        Finally
            dbFirstCon.Close()
        End Try

    End Function


    ''' <summary>
    ''' Builds a new database file at gvCurrentFolder plus DatabaseName: the three lookup tables,
    ''' tRecords, the starting lookup rows, then the tRecords indexes. With UseSamples each lookup
    ''' table gets one row per entry of gvGroupSamples, gvTypeSamples or gvConditionSamples; without
    ''' it each gets a single '&lt;NA&gt;' row. Because the lookup keys are Identity(1,1), the first
    ''' row inserted into each table gets id 1, the id pReadFileToDB falls back to. CreateDatabase
    ''' throws when the file already exists, and the handler then shows the message.
    ''' </summary>
    Public Sub pCreateDB(ByVal UseSamples As Boolean, ByVal DatabaseName As String)
        Dim dbFirstConnection As SqlServerCe.SqlCeConnection
        Dim dbFirstCommand As SqlServerCe.SqlCeCommand
        Dim dbFirstCommand1 As SqlServerCe.SqlCeCommand
        Dim dbFirstCommand2 As SqlServerCe.SqlCeCommand
        Dim dbFirstCommand3 As SqlServerCe.SqlCeCommand
        Dim dbFirstEngine As SqlServerCe.SqlCeEngine
        Dim CreateTable As String

        ' The engine and the connection use the path built from gvCurrentFolder and DatabaseName
        ' rather than gvCurrentDatabase, which pCheckForDB sets only after this returns.
        dbFirstEngine = New SqlServerCe.SqlCeEngine("DataSource=" & gvCurrentFolder & DatabaseName)

        dbFirstConnection = New SqlServerCe.SqlCeConnection("DataSource=" & gvCurrentFolder & DatabaseName)
        dbFirstCommand = dbFirstConnection.CreateCommand
        ' The four Create Table statements each get their own command; dbFirstCommand is later
        ' reused, with new text each time, for every index.
        dbFirstCommand1 = dbFirstConnection.CreateCommand
        dbFirstCommand2 = dbFirstConnection.CreateCommand
        dbFirstCommand3 = dbFirstConnection.CreateCommand

        Try
            ' A failure from here on leaves a partly built file on disk; pCheckForDB will then
            ' find the file and not try to create it again.
            dbFirstEngine.CreateDatabase()
            dbFirstConnection.Open()

            dbFirstCommand.CommandText = "Create Table tGroup(iGroupId int Identity(1,1) Primary Key,iDescription nvarchar(50) not null)"
            dbFirstCommand.ExecuteNonQuery()

            dbFirstCommand1.CommandText = "Create Table tCondition(iConditionId int Identity(1,1) Primary Key,iDescription nvarchar(50) not null)"
            dbFirstCommand1.ExecuteNonQuery()

            dbFirstCommand2.CommandText = "Create Table tType(iTypeId int Identity(1,1) Primary Key,iDescription nvarchar(50) not null)"
            dbFirstCommand2.ExecuteNonQuery()

            'Records
            CreateTable = "Create Table tRecords"
            ' Columns follow the key in alphabetical order. iConditionId, iGroupId and iTypeId are
            ' not null and are filled by pReadFileToDB with ids looked up in tCondition, tGroup
            ' and tType; iDescription is the only text column that may not be null.
            CreateTable &= " (iRecordId int Identity(1,1) Primary Key, "
            CreateTable &= "iCancellation nvarchar(50),"
            CreateTable &= "iCatalog nvarchar(50),"
            CreateTable &= "iColour nvarchar(50) ,"
            CreateTable &= "iConditionId int not null ,"
            CreateTable &= "iCost money ,"
            CreateTable &= "iCountry nvarchar(50) ,"
            CreateTable &= "iDescription nvarchar(50) not null ,"
            CreateTable &= "iFace_Value money ,"
            CreateTable &= "iFaults nvarchar(50) ,"
            CreateTable &= "iGroupId int not null ,"
            CreateTable &= "iGum nvarchar(50) ,"
            CreateTable &= "iHinged nvarchar(50) ,"
            CreateTable &= "iMarket_Value money ,"
            CreateTable &= "iPurchased int ,"
            CreateTable &= "iQuantity int ,"
            CreateTable &= "iRemarks nvarchar(200) ,"
            CreateTable &= "iTopic nvarchar(50) ,"
            CreateTable &= "iTypeId int not null ,"
            CreateTable &= "iYear int ,"
            CreateTable &= "iImage nvarchar(200))"
            dbFirstCommand3.CommandText = CreateTable
            dbFirstCommand3.ExecuteNonQuery()

            If UseSamples = True Then
                Dim iDescription As String

                ' Each description gets its own command with one positional '?' parameter. An
                ' empty sample list leaves that table with no rows, so no id 1 exists there for
                ' the import defaults.
                For Each iDescription In gvGroupSamples
                    Dim dbGroupCommand As SqlServerCe.SqlCeCommand
                    dbGroupCommand = dbFirstConnection.CreateCommand
                    dbGroupCommand.CommandText = "Insert into tGroup(iDescription) Values(?)"
                    dbGroupCommand.Parameters.Add(New SqlServerCe.SqlCeParameter("iDescription", SqlDbType.NVarChar, 50))
                    dbGroupCommand.Parameters("iDescription").Value = iDescription
                    dbGroupCommand.Prepare()
                    dbGroupCommand.ExecuteNonQuery()
                Next iDescription

                For Each iDescription In gvTypeSamples
                    Dim dbTypeCommand As SqlServerCe.SqlCeCommand
                    dbTypeCommand = dbFirstConnection.CreateCommand
                    dbTypeCommand.CommandText = "Insert into tType(iDescription) Values(?)"
                    dbTypeCommand.Parameters.Add(New SqlServerCe.SqlCeParameter("iDescription", SqlDbType.NVarChar, 50))
                    dbTypeCommand.Parameters("iDescription").Value = iDescription
                    dbTypeCommand.Prepare()
                    dbTypeCommand.ExecuteNonQuery()
                Next iDescription

                For Each iDescription In gvConditionSamples
                    Dim dbConditionCommand As SqlServerCe.SqlCeCommand
                    dbConditionCommand = dbFirstConnection.CreateCommand
                    dbConditionCommand.CommandText = "Insert into tCondition(iDescription) Values(?)"
                    dbConditionCommand.Parameters.Add(New SqlServerCe.SqlCeParameter("iDescription", SqlDbType.NVarChar, 50))
                    dbConditionCommand.Parameters("iDescription").Value = iDescription
                    dbConditionCommand.Prepare()
                    dbConditionCommand.ExecuteNonQuery()
                Next iDescription

            Else

                Dim dbGroupCommand As SqlServerCe.SqlCeCommand
                dbGroupCommand = dbFirstConnection.CreateCommand
                ' This literal row becomes id 1 of tGroup, and the next two do the same for tType
                ' and tCondition, so records that fall back to id 1 refer to these rows.
                dbGroupCommand.CommandText = "Insert into tGroup(iDescription) Values('<NA>')"
                dbGroupCommand.Prepare()
                dbGroupCommand.ExecuteNonQuery()

                Dim dbTypeCommand As SqlServerCe.SqlCeCommand
                dbTypeCommand = dbFirstConnection.CreateCommand
                dbTypeCommand.CommandText = "Insert into tType(iDescription) Values('<NA>')"
                dbTypeCommand.Prepare()
                dbTypeCommand.ExecuteNonQuery()

                Dim dbConditionCommand As SqlServerCe.SqlCeCommand
                dbConditionCommand = dbFirstConnection.CreateCommand
                dbConditionCommand.CommandText = "Insert into tCondition(iDescription) Values('<NA>')"
                dbConditionCommand.Prepare()
                dbConditionCommand.ExecuteNonQuery()

            End If

            'Indexes
            dbFirstCommand.CommandText = "CREATE INDEX idxCancellation ON tRecords (iCancellation)"
            ' One index per column of tRecords except iRecordId, which is already the primary key,
            ' and iImage, nineteen in all; they are built after the lookup rows, while tRecords is
            ' still empty.
            dbFirstCommand.Prepare()
            dbFirstCommand.ExecuteNonQuery()

            dbFirstCommand.CommandText = "CREATE INDEX idxCatalog ON tRecords (iCatalog)"
            dbFirstCommand.Prepare()
            dbFirstCommand.ExecuteNonQuery()

            dbFirstCommand.CommandText = "CREATE INDEX idxColour ON tRecords (iColour)"
            dbFirstCommand.Prepare()
            dbFirstCommand.ExecuteNonQuery()

            dbFirstCommand.CommandText = "CREATE INDEX idxCondtion ON tRecords (iConditionId)"
            dbFirstCommand.Prepare()
            dbFirstCommand.ExecuteNonQuery()

            dbFirstCommand.CommandText = "CREATE INDEX idxCost ON tRecords (iCost)"
            dbFirstCommand.Prepare()
            dbFirstCommand.ExecuteNonQuery()

            dbFirstCommand.CommandText = "CREATE INDEX idxCountry ON tRecords (iCountry)"
            dbFirstCommand.Prepare()
            dbFirstCommand.ExecuteNonQuery()

            dbFirstCommand.CommandText = "CREATE INDEX idxDescription ON tRecords (iDescription)"
            dbFirstCommand.Prepare()
            dbFirstCommand.ExecuteNonQuery()

            dbFirstCommand.CommandText = "CREATE INDEX idxFace_Value ON tRecords (iFace_Value)"
            dbFirstCommand.Prepare()
            dbFirstCommand.ExecuteNonQuery()

            dbFirstCommand.CommandText = "CREATE INDEX idxFaults ON tRecords (iFaults)"
            dbFirstCommand.Prepare()
            dbFirstCommand.ExecuteNonQuery()

            dbFirstCommand.CommandText = "CREATE INDEX idxGroup ON tRecords (iGroupId)"
            dbFirstCommand.Prepare()
            dbFirstCommand.ExecuteNonQuery()

            dbFirstCommand.CommandText = "CREATE INDEX idxGum ON tRecords (iGum)"
            dbFirstCommand.Prepare()
            dbFirstCommand.ExecuteNonQuery()

            dbFirstCommand.CommandText = "CREATE INDEX idxHinged ON tRecords (iHinged)"
            dbFirstCommand.Prepare()
            dbFirstCommand.ExecuteNonQuery()

            dbFirstCommand.CommandText = "CREATE INDEX idxMarket_Value ON tRecords (iMarket_Value)"
            dbFirstCommand.Prepare()
            dbFirstCommand.ExecuteNonQuery()

            dbFirstCommand.CommandText = "CREATE INDEX idxPurchased ON tRecords (iPurchased)"
            dbFirstCommand.Prepare()
            dbFirstCommand.ExecuteNonQuery()

            dbFirstCommand.CommandText = "CREATE INDEX idxQuantity ON tRecords (iQuantity)"
            dbFirstCommand.Prepare()
            dbFirstCommand.ExecuteNonQuery()

            dbFirstCommand.CommandText = "CREATE INDEX idxRemarks ON tRecords (iRemarks)"
            dbFirstCommand.Prepare()
            dbFirstCommand.ExecuteNonQuery()

            dbFirstCommand.CommandText = "CREATE INDEX idxTopic ON tRecords (iTopic)"
            dbFirstCommand.Prepare()
            dbFirstCommand.ExecuteNonQuery()

            dbFirstCommand.CommandText = "CREATE INDEX idxType ON tRecords (iTypeId)"
            dbFirstCommand.Prepare()
            dbFirstCommand.ExecuteNonQuery()

            dbFirstCommand.CommandText = "CREATE INDEX idxYear ON tRecords (iYear)"
            dbFirstCommand.Prepare()
            dbFirstCommand.ExecuteNonQuery()

            ' The wait cursor stays on for the whole build and is cleared only after the last
            ' index has been created.
            ShowWaitCursor(False)

        Catch Exception As SqlServerCe.SqlCeException
            ShowWaitCursor(False)
            MsgBox(Exception.Message, , gvMsgHeader)
        Catch Exception As Exception
            ShowWaitCursor(False)
            MsgBox(Exception.Message, , gvMsgHeader)
        Finally
            dbFirstConnection.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Fills MyComboBox with the descriptions of a lookup table, sorted by iDescription.
    ''' GetString(1) reads the second column, which is iDescription in the tables pCreateDB makes,
    ''' so MyTableName must have its description text in that position. The table name goes into the
    ''' SQL as given. Items are cleared before the query, so after an error the box is empty or
    ''' holds only the rows read before the failure.
    ''' </summary>
    Public Sub pLoadDBMaintenance(ByVal MyTableName As String, ByRef MyComboBox As ComboBox)

        Dim dbFirstCon As SqlServerCe.SqlCeConnection
        Dim dbFirstCmd As SqlServerCe.SqlCeCommand

        dbFirstCon = New SqlServerCe.SqlCeConnection("DataSource=" & gvCurrentDatabase)
        dbFirstCmd = dbFirstCon.CreateCommand
        MyComboBox.Items.Clear()

        Try
            dbFirstCmd.CommandText = "Select * from " & MyTableName & " Order by iDescription"
            dbFirstCon.Open()
            Dim dtReader As SqlServerCe.SqlCeDataReader = dbFirstCmd.ExecuteReader
            Do While dtReader.Read
                MyComboBox.Items.Add(dtReader.GetString(1))
            Loop

        Catch Exception As SqlServerCe.SqlCeException
            ShowWaitCursor(False)
            MsgBox(Exception.Message, , gvMsgHeader)
        Catch Exception As Exception
            ShowWaitCursor(False)
            MsgBox(Exception.Message, , gvMsgHeader)
        Finally
            dbFirstCon.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Same query and rules as the ComboBox overload, filling a ListBox instead.
    ''' </summary>
    Public Sub pLoadDBMaintenance(ByVal MyTableName As String, ByRef MyListBox As ListBox)

        Dim dbFirstCon As SqlServerCe.SqlCeConnection
        Dim dbFirstCmd As SqlServerCe.SqlCeCommand

        dbFirstCon = New SqlServerCe.SqlCeConnection("DataSource=" & gvCurrentDatabase)
        dbFirstCmd = dbFirstCon.CreateCommand
        MyListBox.Items.Clear()

        Try
            dbFirstCmd.CommandText = "Select * from " & MyTableName & " Order by iDescription"
            dbFirstCon.Open()
            Dim dtReader As SqlServerCe.SqlCeDataReader = dbFirstCmd.ExecuteReader
            Do While dtReader.Read
                MyListBox.Items.Add(dtReader.GetString(1))
            Loop

        Catch Exception As SqlServerCe.SqlCeException
            ShowWaitCursor(False)
            MsgBox(Exception.Message, , gvMsgHeader)
        Catch Exception As Exception
            ShowWaitCursor(False)
            MsgBox(Exception.Message, , gvMsgHeader)
        Finally
            dbFirstCon.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Same query, filling a ListBox and a ComboBox with identical items in the same order from a
    ''' single pass over the reader.
    ''' </summary>
    Public Sub pLoadDBMaintenance(ByVal MyTableName As String, ByRef MyListBox As ListBox, ByRef MyComboBox As ComboBox)

        Dim dbFirstCon As SqlServerCe.SqlCeConnection
        Dim dbFirstCmd As SqlServerCe.SqlCeCommand

        dbFirstCon = New SqlServerCe.SqlCeConnection("DataSource=" & gvCurrentDatabase)
        dbFirstCmd = dbFirstCon.CreateCommand
        MyListBox.Items.Clear()
        MyComboBox.Items.Clear()

        Try
            dbFirstCmd.CommandText = "Select * from " & MyTableName & " Order by iDescription"
            dbFirstCon.Open()
            Dim dtReader As SqlServerCe.SqlCeDataReader = dbFirstCmd.ExecuteReader
            Do While dtReader.Read
                MyListBox.Items.Add(dtReader.GetString(1))
                MyComboBox.Items.Add(dtReader.GetString(1))
            Loop

        Catch Exception As SqlServerCe.SqlCeException
            ShowWaitCursor(False)
            MsgBox(Exception.Message, , gvMsgHeader)
        Catch Exception As Exception
            ShowWaitCursor(False)
            MsgBox(Exception.Message, , gvMsgHeader)
        Finally
            dbFirstCon.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Imports a text file into tRecords, one record per line, or with iTestFlag only parses the
    ''' lines to check them. Each line holds Description first and then only the fields whose flags
    ''' are True, in the fixed order of the blocks below, separated by iSeperator. Type, condition
    ''' and group arrive as descriptions and are turned into ids by lookup, with unknown ones set to
    ''' id 1. Reading stops at the first blank line or the end of file. No transaction wraps the
    ''' loop, so rows inserted before a failing line stay in the table.
    ''' </summary>
    Public Sub pReadFileToDB(ByVal iPath As String, ByVal iSeperator As String, ByVal iTestFlag As Boolean, ByVal iDescriptionFlag As Boolean, ByVal iCountryFlag As Boolean, ByVal iTypeFlag As Boolean, ByVal iConditionFlag As Boolean, ByVal iGroupFlag As Boolean, ByVal iHingedFlag As Boolean, ByVal iGumFlag As Boolean, ByVal iCancellationFlag As Boolean, ByVal iColourFlag As Boolean, ByVal iFaultsFlag As Boolean, ByVal iFaceValueFlag As Boolean, ByVal iMarketValueFlag As Boolean, ByVal iCostFlag As Boolean, ByVal iPurchasedFlag As Boolean, ByVal iQuantityFlag As Boolean, ByVal iCatalogFlag As Boolean, ByVal iYearFlag As Boolean, ByVal iTopicFlag As Boolean, ByVal iRemarksFlag As Boolean, ByVal iImageFlag As Boolean)

        Dim iCtr As Short
        Dim iCountr As Integer = 0
        Dim iReading As Boolean
        Dim iCancellation, iCatalog, iColour, iDescription, iFaults, iGum, iHinged, iCountry, iRemarks, iTopic, iImage As String
        Dim iConditionId, iGroupId, iTypeId As Integer
        Dim iCost, iFaceValue, iMarketValue As Double
        Dim iPurchased, iQuantity, iYear As Integer
        Dim sLine As String
        Dim fsFileRead As System.IO.StreamReader = Nothing

        Dim dbFirstCon As SqlServerCe.SqlCeConnection
        Dim dbWriteCmd, dbGroupCmd, dbTypeCmd, dbConditionCmd As SqlServerCe.SqlCeCommand

        dbFirstCon = New SqlServerCe.SqlCeConnection("DataSource=" & gvCurrentDatabase)
        dbWriteCmd = dbFirstCon.CreateCommand
        dbGroupCmd = dbFirstCon.CreateCommand
        dbTypeCmd = dbFirstCon.CreateCommand
        dbConditionCmd = dbFirstCon.CreateCommand

        ' In test mode no SQL is set up and the connection is never opened; the parsing below
        ' still runs, so format and conversion errors are still reported with their line number.
        If iTestFlag = False Then
            ' The 20 '?' placeholders are positional, so the parameters below are added in exactly
            ' the column order of this list; their values are later set by name and may be
            ' assigned in any order.
            dbWriteCmd.CommandText = "Insert into tRecords(iCancellation,iCatalog,iColour,iConditionId,iCost,iCountry,iDescription,iFace_Value,iFaults, iGroupId,iGum,iHinged,iMarket_Value,iPurchased,iQuantity,iRemarks,iTopic,iTypeId,iYear,iImage)Values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

            dbWriteCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("iCancellation", SqlDbType.NVarChar, 50))
            dbWriteCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("iCatalog", SqlDbType.NVarChar, 50))
            dbWriteCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("iColour", SqlDbType.NVarChar, 50))
            dbWriteCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("iConditionId", SqlDbType.Int))
            dbWriteCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("iCost", SqlDbType.Money))
            dbWriteCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("iCountry", SqlDbType.NVarChar, 50))
            dbWriteCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("iDescription", SqlDbType.NVarChar, 50))
            dbWriteCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("iFace_Value", SqlDbType.Money))
            dbWriteCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("iFaults", SqlDbType.NVarChar, 50))
            dbWriteCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("iGroupId", SqlDbType.Int))
            dbWriteCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("iGum", SqlDbType.NVarChar, 50))
            dbWriteCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("iHinged", SqlDbType.NVarChar, 50))
            dbWriteCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("iMarket_Value", SqlDbType.Money))
            dbWriteCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("iPurchased", SqlDbType.Int))
            dbWriteCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("iQuantity", SqlDbType.Int))
            dbWriteCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("iRemarks", SqlDbType.NVarChar, 100))
            dbWriteCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("iTopic", SqlDbType.NVarChar, 50))
            dbWriteCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("iTypeId", SqlDbType.Int))
            dbWriteCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("iYear", SqlDbType.Int))
            dbWriteCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("iImage", SqlDbType.NVarChar, 200))

            ' Each lookup takes a description and returns its id through ExecuteScalar; only the
            ' parameter value changes from line to line.
            dbGroupCmd.CommandText = "Select iGroupId From tGroup Where iDescription=?"
            dbGroupCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("iDescription", SqlDbType.NVarChar, 50))

            dbTypeCmd.CommandText = "Select iTypeId From tType Where iDescription=?"
            dbTypeCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("iDescription", SqlDbType.NVarChar, 50))

            dbConditionCmd.CommandText = "Select iConditionId From tCondition Where iDescription=?"
            dbConditionCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("iDescription", SqlDbType.NVarChar, 50))

            ' Open is outside the Try, so a failure to open goes to the caller rather than to the
            ' handlers below.
            dbFirstCon.Open()
        End If

        Try
            Dim iField As String
            fsFileRead = New System.IO.StreamReader(iPath)
            iReading = True
            ShowWaitCursor(True)

            ' Peek returns -1 at the end of the file. Example: a file with three lines, then a
            ' blank line, then two more lines imports three records and reports 3; the last two
            ' lines are never read.
            Do While fsFileRead.Peek >= 0 And iReading = True
                ' Counts every line read; the blank line that stops the loop is taken off again.
                ' The same count is shown as the line number when an error is reported.
                iCountr = iCountr + 1
                sLine = fsFileRead.ReadLine
                If sLine = "" Then
                    iCountr = iCountr - 1
                    iReading = False
                Else
                    ' Appending one separator makes every field, the last one included, end with
                    ' it. Example with ",": "Alpha,UK,Used" becomes "Alpha,UK,Used," and piece 2
                    ' is "UK". A line with fewer fields than the flags ask for makes fGetPiece
                    ' index past the end, and the general handler reports that with the line
                    ' number.
                    sLine &= iSeperator

                    'Take note of sequence.

                    iCtr = 1
                    ' Description
                    iDescription = fGetPiece(sLine, iCtr, iSeperator)
                    'Country
                    If iCountryFlag Then
                        ' iCtr advances only for fields that are present, so with just iTypeFlag
                        ' set the type is piece 2, and with Country and Type both set it is piece
                        ' 3.
                        iCtr = iCtr + 1
                        ' Text fields are cut before insert: most to 30 characters, Topic to 50,
                        ' Remarks to 100 and Image to 200. Description is not cut.
                        iCountry = Left(fGetPiece(sLine, iCtr, iSeperator), 30)
                    Else
                        iCountry = ""
                    End If

                    'Type
                    If iTypeFlag Then
                        iCtr = iCtr + 1
                        iField = Left(fGetPiece(sLine, iCtr, iSeperator), 30)

                        If iTestFlag = False Then
                            dbTypeCmd.Parameters("iDescription").Value = iField
                            dbTypeCmd.Prepare()
                            ' ExecuteScalar returns Nothing when no row has this description;
                            ' assigned to the Integer it becomes 0, which the check below turns
                            ' into id 1. In test mode no lookup runs, so the id is 0 from its
                            ' declaration or 1 from an earlier line, and it ends up as 1.
                            iTypeId = dbTypeCmd.ExecuteScalar
                        End If

                        ' Id 1 is the first row pCreateDB inserted into tType, the sample or
                        ' '<NA>' row.
                        If iTypeId = 0 Or Not IsNumeric(iTypeId) Then
                            iTypeId = 1
                        End If

                    Else
                        iTypeId = 1
                    End If

                    'Condition
                    If iConditionFlag Then
                        iCtr = iCtr + 1
                        iField = Left(fGetPiece(sLine, iCtr, iSeperator), 30)


                        If iTestFlag = False Then
                            dbConditionCmd.Parameters("iDescription").Value = iField
                            dbConditionCmd.Prepare()
                            ' Same lookup and fallback to id 1 as for Type, against tCondition.
                            iConditionId = dbConditionCmd.ExecuteScalar
                        End If

                        If iConditionId = 0 Or Not IsNumeric(iConditionId) Then
                            iConditionId = 1
                        End If

                    Else
                        iConditionId = 1
                    End If

                    'Group
                    If iGroupFlag Then
                        iCtr = iCtr + 1
                        iField = Left(fGetPiece(sLine, iCtr, iSeperator), 30)

                        If iTestFlag = False Then
                            dbGroupCmd.Parameters("iDescription").Value = iField
                            dbGroupCmd.Prepare()
                            ' Same lookup and fallback to id 1 as for Type, against tGroup.
                            iGroupId = dbGroupCmd.ExecuteScalar
                        End If

                        If iGroupId = 0 Or Not IsNumeric(iGroupId) Then
                            iGroupId = 1
                        End If

                    Else
                        iGroupId = 1
                    End If

                    'Hinged
                    If iHingedFlag Then
                        iCtr = iCtr + 1
                        ' Left returns the whole string when it is shorter than the limit, so
                        ' short values pass unchanged and a 40-character value keeps its first 30.
                        iHinged = Left(fGetPiece(sLine, iCtr, iSeperator), 30)
                    Else
                        iHinged = ""
                    End If

                    'Gum
                    If iGumFlag Then
                        iCtr = iCtr + 1
                        iGum = Left(fGetPiece(sLine, iCtr, iSeperator), 30)
                    Else
                        iGum = ""
                    End If

                    'Cancellation
                    If iCancellationFlag Then
                        iCtr = iCtr + 1
                        iCancellation = Left(fGetPiece(sLine, iCtr, iSeperator), 30)
                    Else
                        iCancellation = ""
                    End If

                    'Colour
                    If iColourFlag Then
                        iCtr = iCtr + 1
                        iColour = Left(fGetPiece(sLine, iCtr, iSeperator), 30)
                    Else
                        iColour = ""
                    End If

                    'Faults
                    If iFaultsFlag Then
                        iCtr = iCtr + 1
                        iFaults = Left(fGetPiece(sLine, iCtr, iSeperator), 30)
                    Else
                        iFaults = ""
                    End If

                    'Face
                    If iFaceValueFlag Then
                        iCtr = iCtr + 1
                        iField = fGetPiece(sLine, iCtr, iSeperator)
                        ' Numbers use IsNumeric and then CDbl, both under the current culture; a
                        ' non-numeric or empty field gives 0 instead of an error. Example: "1.25"
                        ' gives 1.25 where "." is the decimal separator, while "abc" gives 0.
                        If IsNumeric(iField) Then
                            iFaceValue = CDbl(iField)
                        Else
                            iFaceValue = 0
                        End If
                    Else
                        iFaceValue = 0
                    End If

                    'Market
                    If iMarketValueFlag Then
                        iCtr = iCtr + 1
                        iField = fGetPiece(sLine, iCtr, iSeperator)
                        If IsNumeric(iField) Then
                            iMarketValue = CDbl(iField)
                        Else
                            iMarketValue = 0
                        End If
                    Else
                        iMarketValue = 0
                    End If

                    'Cost
                    If iCostFlag Then
                        iCtr = iCtr + 1
                        iField = fGetPiece(sLine, iCtr, iSeperator)
                        If IsNumeric(iField) Then
                            iCost = CDbl(iField)
                        Else
                            iCost = 0
                        End If
                    Else
                        iCost = 0
                    End If

                    'Purchased
                    If iPurchasedFlag Then
                        iCtr = iCtr + 1
                        iField = fGetPiece(sLine, iCtr, iSeperator)
                        If IsNumeric(iField) Then
                            ' CInt rounds halves to even: a Purchased field of "2.5" stores 2 and
                            ' "3.5" stores 4. A number beyond the Integer range passes IsNumeric
                            ' but makes CInt throw, and the general handler reports the line.
                            iPurchased = CInt(iField)
                        Else
                            iPurchased = 0
                        End If
                    Else
                        iPurchased = 0
                    End If

                    'Quantity
                    If iQuantityFlag Then
                        iCtr = iCtr + 1
                        iField = fGetPiece(sLine, iCtr, iSeperator)
                        If IsNumeric(iField) Then
                            iQuantity = CInt(iField)
                        Else
                            iQuantity = 0
                        End If
                    Else
                        iQuantity = 0
                    End If


                    'Catalog
                    If iCatalogFlag Then
                        iCtr = iCtr + 1
                        iCatalog = Left(fGetPiece(sLine, iCtr, iSeperator), 30)
                    Else
                        iCatalog = ""
                    End If

                    'Year
                    If iYearFlag Then
                        iCtr = iCtr + 1
                        iField = fGetPiece(sLine, iCtr, iSeperator)
                        If IsNumeric(iField) Then
                            iYear = CInt(iField)
                        Else
                            iYear = 0
                        End If
                    Else
                        iYear = 0
                    End If

                    'Topic
                    If iTopicFlag Then
                        iCtr = iCtr + 1
                        iTopic = Left(fGetPiece(sLine, iCtr, iSeperator), 50)
                    Else
                        iTopic = ""
                    End If

                    'Remarks
                    If iRemarksFlag Then
                        iCtr = iCtr + 1
                        iRemarks = Left(fGetPiece(sLine, iCtr, iSeperator), 100)
                    Else
                        iRemarks = ""
                    End If

                    'Image
                    If iImageFlag Then
                        iCtr = iCtr + 1
                        iImage = Left(fGetPiece(sLine, iCtr, iSeperator), 200)
                    Else
                        iImage = ""
                    End If


                    ' iReading is always True in this branch, since a blank line takes the other
                    ' branch, so only iTestFlag decides whether the record is written.
                    If iReading = True And iTestFlag = False Then
                        dbWriteCmd.Parameters("iDescription").Value = iDescription
                        dbWriteCmd.Parameters("iCountry").Value = iCountry
                        dbWriteCmd.Parameters("iTypeId").Value = iTypeId
                        dbWriteCmd.Parameters("iConditionId").Value = iConditionId
                        dbWriteCmd.Parameters("iGroupId").Value = iGroupId
                        dbWriteCmd.Parameters("iHinged").Value = iHinged
                        dbWriteCmd.Parameters("iGum").Value = iGum
                        dbWriteCmd.Parameters("iCancellation").Value = iCancellation
                        dbWriteCmd.Parameters("iColour").Value = iColour
                        dbWriteCmd.Parameters("iFaults").Value = iFaults
                        dbWriteCmd.Parameters("iFace_Value").Value = iFaceValue
                        dbWriteCmd.Parameters("iMarket_Value").Value = iMarketValue
                        dbWriteCmd.Parameters("iCost").Value = iCost
                        dbWriteCmd.Parameters("iPurchased").Value = iPurchased
                        dbWriteCmd.Parameters("iQuantity").Value = iQuantity
                        dbWriteCmd.Parameters("iCatalog").Value = iCatalog
                        dbWriteCmd.Parameters("iYear").Value = iYear
                        dbWriteCmd.Parameters("iTopic").Value = iTopic
                        dbWriteCmd.Parameters("iRemarks").Value = iRemarks
                        dbWriteCmd.Parameters("iImage").Value = iImage

                        ' Every variable bound here was parsed or defaulted for the current line
                        ' in both branches above, so no field value carries over from the previous
                        ' line.
                        dbWriteCmd.Prepare()
                        dbWriteCmd.ExecuteNonQuery()
                    End If
                End If
            Loop

            ' Closed here on success; Finally closes it again, which a StreamReader allows.
            fsFileRead.Close()

            ShowWaitCursor(False)

            If iTestFlag = True Then
                ' iCountr is the number of non-blank lines read before the first blank line or end
                ' of file; outside test mode each of them was inserted, so it equals the rows
                ' added.
                MsgBox("Test Importation completed successfully!" & Chr(13) & "Lines processed:" & iCountr, , gvMsgHeader)
            Else
                MsgBox("Importation completed successfully!" & Chr(13) & "Records imported:" & iCountr, , gvMsgHeader)
            End If

        Catch Exception As System.FormatException
            ' FormatException and SqlCeException show their own message with the line number; any
            ' other exception, such as a missing field, gets the general format message with the
            ' line number.
            ShowWaitCursor(False)
            MsgBox(Exception.Message & Chr(13) & "Line No:" & iCountr, , gvMsgHeader)

        Catch Exception As SqlServerCe.SqlCeException
            ShowWaitCursor(False)
            MsgBox(Exception.Message & Chr(13) & "Line No:" & iCountr, , gvMsgHeader)

        Catch Exception As Exception
            ShowWaitCursor(False)
            MsgBox("An error has been encountered." & Chr(13) & " Check format, sequence and number of fields. " & Chr(13) & " Line No:" & iCountr, , gvMsgHeader)
        Finally
            ' The file is closed on an error too, so it is not left open.
            If Not fsFileRead Is Nothing Then fsFileRead.Close()
            ' The connection was opened only outside test mode, so only then is it closed.
            If iTestFlag = False Then
                dbFirstCon.Close()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Returns field MyPiece, counting from 1, of a line whose every field ends with MySeperator.
    ''' </summary>
    Public Function fGetPiece(ByVal MyLine As String, ByVal MyPiece As Integer, ByVal MySeperator As String) As String
        ' Split cuts at every separator, so the trailing separator adds an empty last element:
        ' "A,B," with "," gives "A", "B" and "", and piece 2 is "B". An empty field returns "",
        ' and a MyPiece past the element count throws IndexOutOfRangeException.
        fGetPiece = Split(MyLine, MySeperator)(MyPiece - 1)
    End Function

    ''' <summary>
    ''' Checks that MyWhereValue is not already in column MyWhereField of MyTableName. MyField must
    ''' select the record id, since it is compared with MyRecordId. On an error the function returns
    ''' False, its default value, after showing the message.
    ''' </summary>
    Public Function fCheckRecord(ByVal MyTableName As String, ByVal MyField As String, ByVal MyWhereValue As String, ByVal MyWhereField As String, ByVal MyRecordId As Integer) As Boolean

        Dim iCheck As Integer
        Dim dbFirstCon As SqlServerCe.SqlCeConnection
        Dim dbFirstCmd As SqlServerCe.SqlCeCommand

        dbFirstCon = New SqlServerCe.SqlCeConnection("DataSource=" & gvCurrentDatabase)
        dbFirstCmd = dbFirstCon.CreateCommand

        With dbFirstCmd
            ' Table and column names go into the SQL text as given; only the compared value is a
            ' parameter, bound by position to the single '?'.
            .CommandText = "Select " & MyField & " from " & MyTableName & " Where " & MyWhereField & "=?"
            .Parameters.Add(New SqlServerCe.SqlCeParameter("MyWhereValue", If(MyWhereValue, "")))
        End With

        Try
            dbFirstCon.Open()
            ' No match makes ExecuteScalar return Nothing, which becomes 0 and passes. Example in
            ' Edit mode for record 7: a match on record 7 itself returns 7 and passes, while a
            ' match on record 9 fails. A gvInputMode other than "Insert" or "Edit" always passes.
            iCheck = dbFirstCmd.ExecuteScalar
            If iCheck > 0 And gvInputMode = "Insert" Then
                MsgBox("Description already on file.", , gvMsgHeader)
                fCheckRecord = False
            ElseIf iCheck > 0 And gvInputMode = "Edit" And iCheck <> MyRecordId Then
                MsgBox("Description already on file.", , gvMsgHeader)
                fCheckRecord = False
            Else
                fCheckRecord = True
            End If

        Catch Exception As SqlServerCe.SqlCeException
            ShowWaitCursor(False)
            MsgBox(Exception.Message, , gvMsgHeader)
        Catch Exception As Exception
            ShowWaitCursor(False)
            MsgBox(Exception.Message, , gvMsgHeader)
        Finally
            dbFirstCon.Close()
        End Try

    End Function

    ''' <summary>
    ''' Returns MyField from the first row whose MyWhereField equals MyWhereValue. It returns 0
    ''' when no row matches or an error occurs.
    ''' </summary>
    Public Function fRetrieveId(ByVal MyTableName As String, ByVal MyField As String, ByVal MyWhereValue As String, ByVal MyWhereField As String) As Integer

        Dim dbFirstCon As SqlServerCe.SqlCeConnection
        Dim dbFirstCmd As SqlServerCe.SqlCeCommand

        dbFirstCon = New SqlServerCe.SqlCeConnection("DataSource=" & gvCurrentDatabase)
        dbFirstCmd = dbFirstCon.CreateCommand

        With dbFirstCmd
            .CommandText = "Select " & MyField & " from " & MyTableName & " Where " & MyWhereField & "=?"
            .Parameters.Add(New SqlServerCe.SqlCeParameter("MyWhereValue", If(MyWhereValue, "")))
        End With

        Try
            dbFirstCon.Open()
            ' ExecuteScalar gives the first column of the first matching row; Nothing for no row
            ' becomes 0 in the Integer result, and a value that cannot become an Integer is caught
            ' by the general handler.
            fRetrieveId = dbFirstCmd.ExecuteScalar

        Catch Exception As SqlServerCe.SqlCeException
            ShowWaitCursor(False)
            MsgBox(Exception.Message, , gvMsgHeader)
        Catch Exception As Exception
            ShowWaitCursor(False)
            MsgBox(Exception.Message, , gvMsgHeader)
        Finally
            dbFirstCon.Close()
        End Try

    End Function

    ''' <summary>
    ''' Inserts MyFieldValue as a new row when MyInputType is "Insert". Any other value updates the
    ''' rows where MyWhereField equals MyWhereValue. Table and column names go into the SQL as
    ''' given.
    ''' </summary>
    Public Sub pUpdateDbMaintenance(ByVal MyInputType As String, ByVal MyTableName As String, ByVal MyField As String, ByVal MyFieldValue As String, ByVal MyWhereValue As String, ByVal MyWhereField As String)

        Dim dbFirstCon As SqlServerCe.SqlCeConnection
        Dim dbFirstCmd As SqlServerCe.SqlCeCommand

        dbFirstCon = New SqlServerCe.SqlCeConnection("DataSource=" & gvCurrentDatabase)
        dbFirstCmd = dbFirstCon.CreateCommand

        If MyInputType = "Insert" Then
            dbFirstCmd.CommandText = "Insert into " & MyTableName & " ( " & MyField & " ) Values ( ?)"
        Else
            dbFirstCmd.CommandText = "Update " & MyTableName & " Set " & MyField & "=? Where " & MyWhereField & "=?"
        End If
        ' The parameters are positional: the new value is added first because its '?' comes first
        ' in both statements, and the Where value follows only for the Update.
        dbFirstCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("MyFieldValue", If(MyFieldValue, "")))
        If MyInputType <> "Insert" Then
            dbFirstCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("MyWhereValue", If(MyWhereValue, "")))
        End If

        Try
            dbFirstCon.Open()
            dbFirstCmd.ExecuteNonQuery()
            ' The message is shown whatever the affected row count, also when the Update matched
            ' no row.
            MsgBox("Record updated!", , gvMsgHeader)

        Catch Exception As SqlServerCe.SqlCeException
            ShowWaitCursor(False)
            MsgBox(Exception.Message, , gvMsgHeader)
        Catch Exception As Exception
            ShowWaitCursor(False)
            MsgBox(Exception.Message, , gvMsgHeader)
        Finally
            dbFirstCon.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Runs SQLText as given and loads the result into the "tRecords" table of dsStamps, returning
    ''' True on success. Fill opens and closes the connection itself and adds the rows to any
    ''' already held in that table. Any error shows one general search message and returns False,
    ''' without the exception text.
    ''' </summary>
    Public Function fSearchDB(ByVal SQLText As String) As Boolean

        Try
            Dim dbFirstCon As SqlServerCe.SqlCeConnection
            Dim dbFirstAdr As SqlServerCe.SqlCeDataAdapter

            dbFirstCon = New SqlServerCe.SqlCeConnection("DataSource=" & gvCurrentDatabase)
            dbFirstAdr = New SqlServerCe.SqlCeDataAdapter(SQLText, dbFirstCon)
            dbFirstAdr.Fill(dsStamps, "tRecords")
            fSearchDB = True

        Catch Exception As SqlServerCe.SqlCeException
            ShowWaitCursor(False)
            MsgBox("Unable to complete search." & Chr(13) & "Check search parameters.", , gvMsgHeader)
            fSearchDB = False

        Catch Exception As Exception
            ShowWaitCursor(False)
            MsgBox("Unable to complete search." & Chr(13) & "Check search parameters.", , gvMsgHeader)
            fSearchDB = False

        End Try

    End Function

    ''' <summary>
    ''' Compacts the current database in place. With MyBackup True it first copies the database to
    ''' "bk_" plus the database name in gvCurrentFolder. Errors return False without a message, so
    ''' the caller has to report them.
    ''' </summary>
    Public Function pCompactDb(ByVal MyBackup As Boolean) As Boolean

        Dim dbFirstEngine As SqlServerCe.SqlCeEngine
        Dim iMsg As String

        dbFirstEngine = New SqlServerCe.SqlCeEngine("DataSource=" & gvCurrentDatabase)

        Try
            ShowWaitCursor(True)
            iMsg = "Database compacted successfully!'"
            If MyBackup = True Then
                ' File.Copy without overwrite fails when the target exists, so an older backup is
                ' deleted first and each backup replaces the previous one.
                If System.IO.File.Exists(gvCurrentFolder & "bk_" & gvDatabaseName) = True Then
                    System.IO.File.Delete(gvCurrentFolder & "bk_" & gvDatabaseName)
                End If
                System.IO.File.Copy(gvCurrentDatabase, gvCurrentFolder & "bk_" & gvDatabaseName)
                iMsg = "Database backed up and compacted successfully!"
            End If

            ' Compacting writes a new file beside the original with ".tmp" added; the original is
            ' not touched until Compact has succeeded.
            dbFirstEngine.Compact("DataSource=" & gvCurrentDatabase & ".tmp")
            dbFirstEngine.Dispose()
            ' File.Move fails when the target exists, so the original is deleted before the
            ' compacted copy takes its name. An error between the delete and the move leaves only
            ' the ".tmp" file.
            System.IO.File.Delete(gvCurrentDatabase)

            System.IO.File.Move(gvCurrentDatabase & ".tmp", gvCurrentDatabase)
            ShowWaitCursor(False)

            MsgBox(iMsg, , gvMsgHeader)
            pCompactDb = True

        Catch Exception As SqlServerCe.SqlCeException
            pCompactDb = False

        Catch Exception As Exception
            pCompactDb = False

        Finally
            ' Finally disposes the engine on every path, including when Compact throws.
            dbFirstEngine.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Writes one tRecords row from the given values: a new row when iUpdateType is "Insert", or
    ''' the row with iRecordId when it is "Edit". Parameters are added in the column order of the
    ''' SQL because the '?' placeholders are positional, and iRecordId is added last only for
    ''' "Edit", matching the trailing Where placeholder. iUpdateType is expected to be one of these
    ''' two values.
    ''' </summary>
    Public Sub pUpdateDbDetails(ByVal iUpdateType As String, ByVal iCancellation As String, ByVal iCatalog As String, ByVal iColour As String, ByVal iConditionId As Integer, ByVal iCost As Double, ByVal iCountry As String, ByVal iDescription As String, ByVal iFaceValue As Double, ByVal iFaults As String, ByVal iGroupId As Integer, ByVal iGum As String, ByVal iHinged As String, ByVal iMarketValue As Double, ByVal iPurchased As Integer, ByVal iQuantity As Integer, ByVal iRemarks As String, ByVal iTopic As String, ByVal iTypeid As Integer, ByVal iYear As Integer, ByVal iImage As String, ByVal iRecordId As Integer)

        Dim dbFirstCon As SqlServerCe.SqlCeConnection
        Dim dbUpdateCmd As SqlServerCe.SqlCeCommand 'For registry of items.

        dbFirstCon = New SqlServerCe.SqlCeConnection("DataSource=" & gvCurrentDatabase)
        dbUpdateCmd = dbFirstCon.CreateCommand

        If iUpdateType = "Insert" Then
            dbUpdateCmd.CommandText = "Insert into tRecords(iCancellation,iCatalog,iColour,iConditionId,iCost,iCountry, iDescription,iFace_Value,iFaults,iGroupId,iGum,iHinged,iMarket_Value,iPurchased,iQuantity,iRemarks,iTopic,iTypeId,iYear,iImage)Values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
        Else
            dbUpdateCmd.CommandText = "Update tRecords Set iCancellation=?,iCatalog=?,iColour=?,iConditionId=?,iCost=?,iCountry=?,iDescription=?,iFace_Value=?,iFaults=?,iGroupId=?,iGum=?,iHinged=?,iMarket_Value=?,iPurchased=?,iQuantity=?,iRemarks=?,iTopic=?,iTypeId=?,iYear=?,iImage=? Where iRecordId=?"
        End If

        dbUpdateCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("iCancellation", SqlDbType.NVarChar, 50))
        dbUpdateCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("iCatalog", SqlDbType.NVarChar, 50))
        dbUpdateCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("iColour", SqlDbType.NVarChar, 50))
        dbUpdateCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("iConditionId", SqlDbType.Int))
        dbUpdateCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("iCost", SqlDbType.Money))
        dbUpdateCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("iCountry", SqlDbType.NVarChar, 50))
        dbUpdateCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("iDescription", SqlDbType.NVarChar, 50))
        dbUpdateCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("iFace_Value", SqlDbType.Money))
        dbUpdateCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("iFaults", SqlDbType.NVarChar, 50))
        dbUpdateCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("iGroupId", SqlDbType.Int))
        dbUpdateCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("iGum", SqlDbType.NVarChar, 50))
        dbUpdateCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("iHinged", SqlDbType.NVarChar, 50))
        dbUpdateCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("iMarket_Value", SqlDbType.Money))
        dbUpdateCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("iPurchased", SqlDbType.Int))
        dbUpdateCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("iQuantity", SqlDbType.Int))
        dbUpdateCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("iRemarks", SqlDbType.NVarChar, 200))
        dbUpdateCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("iTopic", SqlDbType.NVarChar, 50))
        dbUpdateCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("iTypeId", SqlDbType.Int))
        dbUpdateCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("iYear", SqlDbType.Int))
        dbUpdateCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("iImage", SqlDbType.NVarChar, 200))

        If iUpdateType = "Edit" Then
            dbUpdateCmd.Parameters.Add(New SqlServerCe.SqlCeParameter("iRecordId", SqlDbType.Int))
        End If

        ' Open runs before the Try, so a failure to open goes to the caller instead of to the
        ' handlers below.
        dbFirstCon.Open()

        Try

            ' Values are assigned by parameter name, so their order here does not have to follow
            ' the SQL.
            dbUpdateCmd.Parameters("iDescription").Value = iDescription
            dbUpdateCmd.Parameters("iCountry").Value = iCountry
            dbUpdateCmd.Parameters("iTypeId").Value = iTypeid
            dbUpdateCmd.Parameters("iConditionId").Value = iConditionId
            dbUpdateCmd.Parameters("iGroupId").Value = iGroupId
            dbUpdateCmd.Parameters("iHinged").Value = iHinged
            dbUpdateCmd.Parameters("iGum").Value = iGum
            dbUpdateCmd.Parameters("iCancellation").Value = iCancellation
            dbUpdateCmd.Parameters("iColour").Value = iColour
            dbUpdateCmd.Parameters("iFaults").Value = iFaults
            dbUpdateCmd.Parameters("iFace_Value").Value = iFaceValue
            dbUpdateCmd.Parameters("iMarket_Value").Value = iMarketValue
            dbUpdateCmd.Parameters("iCost").Value = iCost
            dbUpdateCmd.Parameters("iPurchased").Value = iPurchased
            dbUpdateCmd.Parameters("iQuantity").Value = iQuantity
            dbUpdateCmd.Parameters("iCatalog").Value = iCatalog
            dbUpdateCmd.Parameters("iYear").Value = iYear
            dbUpdateCmd.Parameters("iTopic").Value = iTopic
            dbUpdateCmd.Parameters("iRemarks").Value = iRemarks
            dbUpdateCmd.Parameters("iImage").Value = iImage
            If iUpdateType = "Edit" Then
                dbUpdateCmd.Parameters("iRecordId").Value = iRecordId
            End If

            dbUpdateCmd.Prepare()
            dbUpdateCmd.ExecuteNonQuery()
            ShowWaitCursor(False)
            MsgBox("Record updated successfully!", , gvMsgHeader)

        Catch Exception As SqlServerCe.SqlCeException
            ShowWaitCursor(False)
            MsgBox(Exception.Message, , gvMsgHeader)
        Catch Exception As Exception
            ShowWaitCursor(False)
            MsgBox(Exception.Message, , gvMsgHeader)
        Finally
            dbFirstCon.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Asks for a serial and, when it equals gvSerialA, gvSerialB or gvSerialC, stores the matching
    ''' gvSerial1, gvSerial2 or gvSerial3 through WriteVersion and returns True. Those stored values
    ''' are the ones pdbVersion accepts, so the next pdbVersion call clears demo mode. Any other
    ''' input returns False without a message.
    ''' </summary>
    Public Function fDbRegister() As Boolean

        Dim iInput As String
        Dim iSerial As String

        iInput = InputBox("Serial No.", "Registration")

        ' Only these three inputs lead to a write, and each maps to the stored serial in the same
        ' position.
        If iInput = gvSerialA Or iInput = gvSerialB Or iInput = gvSerialC Then

            If iInput = gvSerialA Then
                iSerial = gvSerial1

            ElseIf iInput = gvSerialB Then
                iSerial = gvSerial2

            ElseIf iInput = gvSerialC Then
                iSerial = gvSerial3

            End If

            Try
                WriteVersion(iSerial)
                fDbRegister = True
            Catch Exception As Exception
                ShowWaitCursor(False)
                fDbRegister = False
                MsgBox(Exception.Message, , gvMsgHeader)
            End Try

        Else
            fDbRegister = False

        End If

    End Function

    ''' <summary>
    ''' Deletes record MyRecordId from tRecords, then removes the row at MyRowIndex from dtRecords
    ''' so the loaded data matches; -1 skips that step. The index is not checked against the id, so
    ''' the caller must pass the dtRecords position of that same record. The database delete runs
    ''' first, so a failed delete leaves dtRecords unchanged, while a bad index after a successful
    ''' delete returns False although the record is gone.
    ''' </summary>
    Public Function pDBDeleteRecord(ByVal MyRecordId As Integer, ByVal MyRowIndex As Integer) As Boolean

        Dim dbFirstCon As SqlServerCe.SqlCeConnection
        Dim dbFirstCmd As SqlServerCe.SqlCeCommand
        Dim MyRow As DataRow

        dbFirstCon = New SqlServerCe.SqlCeConnection("DataSource=" & gvCurrentDatabase)
        dbFirstCmd = dbFirstCon.CreateCommand

        ' The id is an Integer, so concatenation gives text such as "Delete from trecords Where
        ' iRecordId = 42". An id with no row deletes nothing and still reports success.
        dbFirstCmd.CommandText = "Delete from trecords Where iRecordId = " & MyRecordId

        Try
            dbFirstCon.Open()
            dbFirstCmd.ExecuteNonQuery()
            If MyRowIndex > -1 Then
                MyRow = dtRecords.Rows.Item(MyRowIndex)
                dtRecords.Rows.Remove(MyRow)
            End If
            MsgBox("Record deleted!", , gvMsgHeader)
            pDBDeleteRecord = True

        Catch Exception As SqlServerCe.SqlCeException
            ShowWaitCursor(False)
            pDBDeleteRecord = False
            MsgBox(Exception.Message, , gvMsgHeader)
        Catch Exception As Exception
            ShowWaitCursor(False)
            pDBDeleteRecord = False
            MsgBox(Exception.Message, , gvMsgHeader)
        Finally
            dbFirstCon.Close()
        End Try

    End Function

    ''' <summary>
    ''' Writes dtRecords to a text file the user picks: only the row whose iRecordId equals MyRecord
    ''' when MyRecord is above 0, otherwise every row in dtRecords. Fields follow the order
    ''' pReadFileToDB reads, with type, condition and group written as descriptions and iRecordId
    ''' added at the end, each followed by gvSeperator. dtRecords must carry iTypeDescription,
    ''' iConditionDescription and iGroupDescription; a missing column throws and the handler shows
    ''' the message.
    ''' </summary>
    Public Sub gpDbExport(ByVal MyRecord As Integer)

        Dim sWrite, iSearch As String
        Dim Row As DataRow

        Try
            Dim fDialog As New SaveFileDialog
            fDialog.Filter = "txt files (*.txt)|*.txt"
            ' Cancelling the dialog writes nothing and shows no message.
            If fDialog.ShowDialog = DialogResult.OK Then

                ShowWaitCursor(True)
                ' Using closes the file on an error too, so it is not left open.
                Using iWrite As System.IO.StreamWriter = New System.IO.StreamWriter(fDialog.FileName)
                If Not iWrite Is Nothing Then

                    'Headings

                    sWrite = "Description,Country,Type,Condition,Group,Hinged,Gum,Cancellation,Colour,Faults,Face_Value,Market_Value,Cost,Year_Purchased,Qunatity,Catalog,Year,Topic,Remarks,Image,RecordId,"
                    ' The heading line always uses commas, whatever gvSeperator holds.
                    iWrite.WriteLine(sWrite)

                    If MyRecord > 0 Then
                        iSearch = "iRecordId=" & MyRecord
                        ' DataTable.Select takes a filter expression; a MyRecord that is not in
                        ' dtRecords yields no rows, so the file holds only the heading.
                        Dim dr() As DataRow = dtRecords.Select(iSearch)

                        For Each Row In dr
                            sWrite = Row("iDescription").ToString & gvSeperator
                            sWrite = sWrite & Row("iCountry").ToString & gvSeperator
                            sWrite = sWrite & Row("iTypeDescription").ToString & gvSeperator
                            sWrite = sWrite & Row("iConditionDescription").ToString & gvSeperator
                            sWrite = sWrite & Row("iGroupDescription").ToString & gvSeperator
                            sWrite = sWrite & Row("iHinged").ToString & gvSeperator
                            sWrite = sWrite & Row("iGum").ToString & gvSeperator
                            sWrite = sWrite & Row("iCancellation").ToString & gvSeperator
                            sWrite = sWrite & Row("iColour").ToString & gvSeperator
                            sWrite = sWrite & Row("iFaults").ToString & gvSeperator
                            sWrite = sWrite & Row("iFace_Value").ToString & gvSeperator
                            sWrite = sWrite & Row("iMarket_Value").ToString & gvSeperator
                            sWrite = sWrite & Row("iCost").ToString & gvSeperator
                            sWrite = sWrite & Row("iPurchased").ToString & gvSeperator
                            sWrite = sWrite & Row("iQuantity").ToString & gvSeperator
                            sWrite = sWrite & Row("iCatalog").ToString & gvSeperator
                            sWrite = sWrite & Row("iYear").ToString & gvSeperator
                            sWrite = sWrite & Row("iTopic").ToString & gvSeperator
                            sWrite = sWrite & Row("iRemarks").ToString & gvSeperator
                            sWrite = sWrite & Row("iImage").ToString & gvSeperator
                            sWrite = sWrite & Row("iRecordId").ToString & gvSeperator
                            iWrite.WriteLine(sWrite)
                        Next

                    Else
                        ' Only the rows currently loaded in dtRecords are written, not a fresh
                        ' read of tRecords.
                        For Each Row In dtRecords.Rows
                            sWrite = Row("iDescription").ToString & gvSeperator
                            sWrite = sWrite & Row("iCountry").ToString & gvSeperator
                            sWrite = sWrite & Row("iTypeDescription").ToString & gvSeperator
                            sWrite = sWrite & Row("iConditionDescription").ToString & gvSeperator
                            sWrite = sWrite & Row("iGroupDescription").ToString & gvSeperator
                            sWrite = sWrite & Row("iHinged").ToString & gvSeperator
                            sWrite = sWrite & Row("iGum").ToString & gvSeperator
                            sWrite = sWrite & Row("iCancellation").ToString & gvSeperator
                            sWrite = sWrite & Row("iColour").ToString & gvSeperator
                            sWrite = sWrite & Row("iFaults").ToString & gvSeperator
                            sWrite = sWrite & Row("iFace_Value").ToString & gvSeperator
                            sWrite = sWrite & Row("iMarket_Value").ToString & gvSeperator
                            sWrite = sWrite & Row("iCost").ToString & gvSeperator
                            sWrite = sWrite & Row("iPurchased").ToString & gvSeperator
                            sWrite = sWrite & Row("iQuantity").ToString & gvSeperator
                            sWrite = sWrite & Row("iCatalog").ToString & gvSeperator
                            sWrite = sWrite & Row("iYear").ToString & gvSeperator
                            sWrite = sWrite & Row("iTopic").ToString & gvSeperator
                            sWrite = sWrite & Row("iRemarks").ToString & gvSeperator
                            sWrite = sWrite & Row("iImage").ToString & gvSeperator
                            sWrite = sWrite & Row("iRecordId").ToString & gvSeperator
                            iWrite.WriteLine(sWrite)
                        Next
                    End If

                    iWrite.Close()
                    ShowWaitCursor(False)
                    MsgBox("File exported successfully.", , gvMsgHeader)
                End If
                End Using
            End If

        Catch Exception As Exception
            ShowWaitCursor(False)
            MsgBox(Exception.Message, , gvMsgHeader)
        End Try

    End Sub

    ''' <summary>
    ''' Lets the user pick an .sdf file name and passes it to SetPath, returning its result.
    ''' Cancelling the dialog leaves the function at its default False.
    ''' </summary>
    Public Function gpDBPath() As Boolean

        Try
            Dim iDialog As New SaveFileDialog
            iDialog.Filter = "sdf files (*.sdf)|*.sdf"
            If iDialog.ShowDialog = DialogResult.OK Then
                ShowWaitCursor(True)
                ' SetPath's Boolean is returned as it is; the path handling itself happens there.
                If SetPath(iDialog.FileName) Then
                    gpDBPath = True
                Else
                    gpDBPath = False
                End If
                ShowWaitCursor(False)
            End If

        Catch Exception As Exception
            ShowWaitCursor(False)
            gpDBPath = False
            MsgBox(Exception.Message, , gvMsgHeader)
        End Try

    End Function

    ''' <summary>
    ''' After confirmation, moves the current database file to "data.sdf" in gvApplicationPath,
    ''' saves that location with WritePath and points the globals at it. The move runs first, so if
    ''' it fails, for example because a file of that name already exists, nothing is saved and the
    ''' globals still name the old file. Answering No returns False.
    ''' </summary>
    Public Function gpDBDefaultPath() As Boolean

        Try
            If MsgBox("This action will change database path and name to original settings." & Chr(13) & "Ok to continue?", vbYesNo, gvMsgHeader) = vbYes Then
                ShowWaitCursor(True)
                System.IO.File.Move(gvCurrentDatabase, gvApplicationPath & "data.sdf")
                WritePath(gvApplicationPath, "data.sdf")
                gvCurrentFolder = gvApplicationPath
                gvDatabaseName = "data.sdf"
                ' gvCurrentDatabase is rebuilt from the two parts so it stays equal to
                ' gvCurrentFolder & gvDatabaseName, the same way pCheckForDB builds it.
                gvCurrentDatabase = (gvCurrentFolder & gvDatabaseName)
                ShowWaitCursor(False)
                gpDBDefaultPath = True
            End If

        Catch Exception As Exception
            ShowWaitCursor(False)
            gpDBDefaultPath = False
            MsgBox(Exception.Message, , gvMsgHeader)
        End Try

    End Function

    ''' <summary>
    ''' Deletes one lookup row unless tRecords still refers to it. MyFieldName is used both as the
    ''' tRecords column and as the key column of MyTableType, so it must be a name both tables
    ''' share, such as iGroupId with tGroup. Example: deleting group 3 first counts tRecords rows
    ''' with iGroupId = 3; a count of 2 refuses the delete, a count of 0 removes the tGroup row.
    ''' </summary>
    Public Function gfDBDeleteMaintRecord(ByVal MyRecordId As Integer, ByRef MyTableType As String, ByVal MyFieldName As String) As Boolean

        Dim iCheck As Integer
        Dim dbFirstCon As SqlServerCe.SqlCeConnection
        Dim dbFirstCmd As SqlServerCe.SqlCeCommand

        dbFirstCon = New SqlServerCe.SqlCeConnection("DataSource=" & gvCurrentDatabase)
        dbFirstCmd = dbFirstCon.CreateCommand
        dbFirstCmd.CommandText = "Select Count(*) from trecords Where " & MyFieldName & " = " & MyRecordId

        Try
            dbFirstCon.Open()
            ' Count(*) always returns one row, so iCheck is a plain number and 0 means no record
            ' uses this id.
            iCheck = dbFirstCmd.ExecuteScalar

            If iCheck > 0 Then
                MsgBox("Record cannot be deleted as it is being used.", , gvMsgHeader)
                gfDBDeleteMaintRecord = False
            Else
                With dbFirstCmd
                    ' The same command, still on the open connection, is reused with new text for
                    ' the delete.
                    .CommandText = "Delete from " & MyTableType & " Where " & MyFieldName & " = " & MyRecordId
                End With
                dbFirstCmd.ExecuteNonQuery()
                MsgBox("Record deleted!", , gvMsgHeader)
                gfDBDeleteMaintRecord = True
            End If

        Catch Exception As SqlServerCe.SqlCeException
            ShowWaitCursor(False)
            gfDBDeleteMaintRecord = False
            MsgBox(Exception.Message, , gvMsgHeader)
        Catch Exception As Exception
            ShowWaitCursor(False)
            gfDBDeleteMaintRecord = False
            MsgBox(Exception.Message, , gvMsgHeader)
        Finally
            dbFirstCon.Close()
        End Try

    End Function

End Module
