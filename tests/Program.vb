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
        dtRecords.Columns.Clear()
        gvDatabaseName = "data.sdf"
        gvRecordId = 0
        Dim Main As New frmMain()
        Main.Show()
        Return Main
    End Function

End Module
