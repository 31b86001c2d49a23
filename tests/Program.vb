''' <summary>
''' Starts the program the way Sub Main does, from its own folder. The tests share one process, so
''' a start first sets back what the last one left in the globals that a new process starts without.
''' </summary>
Public Module Program

    Public ReadOnly Folder As String = Path.GetDirectoryName(GetType(frmMain).Assembly.Location) & Path.DirectorySeparatorChar

    ''' <summary>
    ''' Leaves the program's folder as a new install has it: no database, backup or settings.
    ''' </summary>
    Public Sub Install()
        For Each Name As String In {"data.sdf", "bk_data.sdf", "Settings.txt"}
            File.Delete(Folder & Name)
        Next
    End Sub

    Public Function Start() As frmMain
        dsStamps = New DataSet("Stamps")
        dtRecords = dsStamps.Tables.Add("tRecords")
        gvDatabaseName = "data.sdf"
        gvRecordId = 0
        Dim Main As New frmMain()
        Main.Show()
        Return Main
    End Function

    ''' <summary>
    ''' Clicks a button as a user does: focus moves to it first, so the box being left is checked.
    ''' </summary>
    Public Sub Press(ByVal Button As Button)
        Button.Focus()
        Button.PerformClick()
    End Sub

    ''' <summary>
    ''' Writes a record through the program's own update, with the sample "<NA>" lookups.
    ''' </summary>
    Public Sub Post(ByVal Title As String, ByVal Country As String, ByVal Face As Double, ByVal Year As Integer)
        pUpdateDbDetails("Insert", "", "", "", 1, 0, Country, Title, Face, "", 1, "", "", 0, 0, 0, "", "", 1, Year, "", 0)
    End Sub

    ''' <summary>
    ''' Starts on a new install with three stamps on file.
    ''' </summary>
    Public Function StartWithStamps() As frmMain
        Install()
        Dim Main As frmMain = Start()
        Post("Penny Black", "Great Britain", 0.01, 1840)
        Post("Queen's Head", "Great Britain", 5, 1901)
        Post("Inverted Jenny", "United States", 24, 1918)
        Return Main
    End Function

    ''' <summary>
    ''' The number of records, as Database Options counts them.
    ''' </summary>
    Public Function Records() As Integer
        Dim Count As New Label
        pLoadDbStats(New Label, Count, New TextBox)
        Return CInt(Count.Text)
    End Function

    ''' <summary>
    ''' Searches on one field from the Search panel.
    ''' </summary>
    Public Sub Search(ByVal Main As frmMain, ByVal Field As String, ByVal Operation As String, ByVal Text As String)
        Main.mitSearch.PerformClick()
        Main.cboSearch_Fields1.SelectedItem = Field
        Main.cboSearch_Type1.SelectedItem = Operation
        Main.txtSearch_Text1.Text = Text
        Press(Main.btnSearch_Search)
    End Sub

End Module
