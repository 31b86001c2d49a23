''' <summary>
''' Drives the Import window end to end. Each test writes sample lines to a shared temp file and
''' opens Import from the main menu. The Dialogs object answers the file prompt with that path, a
''' separator is picked, and the test or import button is pressed. Results are checked through
''' Search, which fills dtRecords, and through Records, which counts rows as Database Options does.
''' Every test begins with Program.Install, so no records are on file when it starts, and it closes
''' Import before Main.
''' </summary>
Public Class ImportTests

    ''' <summary>
    ''' One path shared by every test in this class: the import tests write it before opening
    ''' Import, and the export test deletes it before exporting into it.
    ''' </summary>
    Private Shared ReadOnly Lines As String = Path.Combine(Path.GetTempPath(), "stamps.txt")

    ''' <summary>
    ''' Opens System > Import and chooses the file with Open File and the separator.
    ''' </summary>
    Private Shared Function OpenImport(ByVal Main As frmMain, ByVal Said As Dialogs, ByVal Separator As String) As frmImport
        Main.mitImport.PerformClick()
        ' PerformClick shows a new frmImport, and taking the last open one picks the window just
        ' shown.
        Dim Import As frmImport = Application.OpenForms.OfType(Of frmImport)().Last()
        ' The path is queued before File is pressed, so the prompt that press opens receives it.
        Said.Answer(Lines)
        Press(Import.btnInOut_File)
        ' The separator is chosen after the file and must match an item in the list exactly, such
        ' as "|" or ",".
        Import.cboInOut_Seperator.SelectedItem = Separator
        Return Import
    End Function

    <Fact>
    Public Sub TestCountsLinesThenImportWritesRecordsWithLookupIds()
        Program.Install()
        ' There are three pipe-separated lines, each ending in a separator. The first is a full
        ' record. The second has blanks and a market value of "x". The third has lookups ("Bogus")
        ' that are not on file and a face value of "abc".
        File.WriteAllLines(Lines, {
            "Penny Black|Great Britain|Regular|Fine|Block|Lightly|Original|Used Lightly|Black|Thin|0.01|250.5|120|1999|2|SG 1 Plate 6|1840|Royalty|Four margins|",
            "Inverted Jenny|United States|Air Mail|Superb|Sheet|Never|Original|Mint|Carmine||24|x||1918|1|C3a|1918|Aviation||",
            "Nothing Known|Nowhere|Bogus|Bogus|Bogus||||||abc|||||||||"})
        Using Said As New Dialogs()
            Dim Main As frmMain = Program.Start()
            Dim Import As frmImport = OpenImport(Main, Said, "|")
            ' Test only counts the lines and writes nothing, which the next two assertions
            ' confirm.
            Press(Import.btnInOut_Test)
            Assert.Equal("Test Importation completed successfully!" & vbCr & "Lines processed:3", Said.Last)
            Assert.Equal(0, Records())
            Press(Import.btnInOut_Act)
            Assert.Equal("Importation completed successfully!" & vbCr & "Records imported:3", Said.Last)
            ' No stored year is below -1, so all three imported rows are found, including the one
            ' with a blank year.
            Search(Main, "Year", "greater", "-1")
            ' Sorting by iRecordId puts the rows back in file order: Penny Black, Inverted Jenny,
            ' Nothing Known.
            Dim Found As DataRow() = dtRecords.Select("", "iRecordId")
            Assert.Equal({3, 3, 4}, {Found(0)("iTypeId"), Found(0)("iConditionId"), Found(0)("iGroupId")})
            Assert.Equal({"Air Mail", "Superb", "Sheet"}, {Found(1)("iTypeDescription"), Found(1)("iConditionDescription"), Found(1)("iGroupDescription")})
            ' Lookups not on file fall back to id 1, which StartTests shows is the "<NA>" row of
            ' each table.
            Assert.Equal({1, 1, 1}, {Found(2)("iTypeId"), Found(2)("iConditionId"), Found(2)("iGroupId")})
            ' 24 is kept, while the market value "x" and the face value "abc" both become 0
            ' instead of failing the import.
            Assert.Equal({24D, 0D, 0D}, {Found(1)("iFace_Value"), Found(1)("iMarket_Value"), Found(2)("iFace_Value")})
            ' Catalog, topic and remarks are the 16th, 18th and 19th values, so these checks catch
            ' values read out of place.
            Assert.Equal({"SG 1 Plate 6", "Four margins", "Royalty"}, {Found(0)("iCatalog"), Found(0)("iRemarks"), Found(0)("iTopic")})
            Import.Close()
            Main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub UntickedFieldIsLeftOutOfTheLine()
        Program.Install()
        ' The line has no country value, so it lines up with the columns only once Country is
        ' unticked.
        File.WriteAllLines(Lines, {"Penny Black,Regular,Fine,Block,Lightly,Original,Used Lightly,Black,Thin,0.01,250.5,120,1999,2,SG 1,1840,Royalty,Four margins,"})
        Using Said As New Dialogs()
            Dim Main As frmMain = Program.Start()
            Dim Import As frmImport = OpenImport(Main, Said, ",")
            ' With Country unticked, each later value is read one place earlier, and iCountry
            ' comes back empty.
            Import.cbxInOut_Country.Checked = False
            Press(Import.btnInOut_Act)
            Search(Main, "Description", "equal", "Penny Black")
            Dim Found As DataRow = dtRecords.Rows(0)
            Assert.Equal({"", "Regular", "Fine", "Block", "Lightly", "Original", "Used Lightly", "Black", "Thin", "SG 1", "1840", "Royalty", "Four margins", "1999", "2"},
                         {"iCountry", "iTypeDescription", "iConditionDescription", "iGroupDescription", "iHinged", "iGum", "iCancellation",
                          "iColour", "iFaults", "iCatalog", "iYear", "iTopic", "iRemarks", "iPurchased", "iQuantity"}.Select(Function(Column) Found(Column).ToString()))
            ' The money columns hold Decimal values, so they are compared as 0.01D, 250.5D and
            ' 120D.
            Assert.Equal({0.01D, 250.5D, 120D}, {Found("iFace_Value"), Found("iMarket_Value"), Found("iCost")})
            Import.Close()
            Main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ImportNeedsFileAndSeparator()
        Program.Install()
        File.WriteAllLines(Lines, {"Penny Black,"})
        Using Said As New Dialogs()
            Dim Main As frmMain = Program.Start()
            Main.mitImport.PerformClick()
            Dim Import As frmImport = Application.OpenForms.OfType(Of frmImport)().Last()
            ' With no file chosen the import is refused first, and the separator is checked only
            ' once a file is set.
            Press(Import.btnInOut_Act)
            Assert.Equal("Please select file to import.", Said.Last)
            Said.Answer(Lines)
            Press(Import.btnInOut_File)
            Press(Import.btnInOut_Act)
            Assert.Equal("Please select file seperator.", Said.Last)
            ' Neither refusal wrote anything.
            Assert.Equal(0, Records())
            Import.Close()
            Main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ExportedResultsImportBackWithTheSameValues()
        Program.Install()
        Using Said As New Dialogs()
            Dim Main As frmMain = Program.Start()
            ' Inserts one full record directly, which is then exported and imported back.
            pUpdateDbDetails("Insert", "Used Lightly", "SG 1 Plate 6", "Black", 3, 120, "Great Britain", "Penny Black", 0.01, "Thin", 4, "Original", "Lightly", 250.5, 1999, 2, "Four margins", "Royalty", 3, 1840, "/tmp/stamp.png", 0)
            Search(Main, "Description", "equal", "Penny Black")
            ' Enquire shows the search result, and its Export button writes that result to the
            ' path answered next.
            Main.mitEnquire.PerformClick()
            File.Delete(Lines)
            Said.Answer(Lines)
            Press(Main.btnEnquire_Export)
            Dim Import As frmImport = OpenImport(Main, Said, ",")
            Press(Import.btnInOut_Act)
            Search(Main, "Description", "equal", "Penny Black")
            ' iRecordId is left out because the imported copy gets a new id, while every other
            ' column must match the original.
            Dim Columns As IEnumerable(Of DataColumn) = dtRecords.Columns.Cast(Of DataColumn)().Where(Function(Column) Column.ColumnName <> "iRecordId")
            ' Two rows: the original and its imported copy.
            Assert.Equal(2, dtRecords.Rows.Count)
            Assert.Equal(Columns.Select(Function(Column) dtRecords.Rows(0)(Column)), Columns.Select(Function(Column) dtRecords.Rows(1)(Column)))
            Import.Close()
            Main.Close()
        End Using
    End Sub

End Class
