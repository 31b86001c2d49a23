''' <summary>
''' Keeps the database path and the registration in Settings.txt in the program's folder, one
''' Name=Value line each.
''' </summary>
Module Setting

    Private Function fSettingsFile() As String
        fSettingsFile = gvApplicationPath & "Settings.txt"
    End Function

    ''' <summary>
    ''' Returns the stored value, or "" when nothing is stored under that name.
    ''' </summary>
    Private Function fReadSetting(ByVal MyName As String) As String
        fReadSetting = ""
        If System.IO.File.Exists(fSettingsFile()) Then
            For Each iLine As String In System.IO.File.ReadAllLines(fSettingsFile())
                If iLine.StartsWith(MyName & "=") Then fReadSetting = iLine.Substring(MyName.Length + 1)
            Next
        End If
    End Function

    Private Sub pWriteSetting(ByVal MyName As String, ByVal MyValue As String)
        Dim iLines As New List(Of String)
        If System.IO.File.Exists(fSettingsFile()) Then iLines.AddRange(System.IO.File.ReadAllLines(fSettingsFile()))
        iLines.RemoveAll(Function(iLine) iLine.StartsWith(MyName & "="))
        iLines.Add(MyName & "=" & MyValue)
        System.IO.File.WriteAllLines(fSettingsFile(), iLines)
    End Sub

    ''' <summary>
    ''' Puts the stored folder and database name into gvCurrentFolder and gvDatabaseName. The
    ''' defaults stay when nothing is stored.
    ''' </summary>
    Public Sub GetPath()
        If fReadSetting("Folder") <> "" Then gvCurrentFolder = fReadSetting("Folder")
        If fReadSetting("Database") <> "" Then gvDatabaseName = fReadSetting("Database")
    End Sub

    Public Sub WritePath(ByVal MyFolder As String, ByVal MyDatabaseName As String)
        pWriteSetting("Folder", MyFolder)
        pWriteSetting("Database", MyDatabaseName)
    End Sub

    ''' <summary>
    ''' Moves the current database to MyFile and makes that the stored path, as gpDBDefaultPath does
    ''' for the default. A failed move says why, changes nothing and returns False.
    ''' </summary>
    Public Function SetPath(ByVal MyFile As String) As Boolean
        Try
            System.IO.File.Move(gvCurrentDatabase, MyFile)
            WritePath(System.IO.Path.GetDirectoryName(MyFile) & System.IO.Path.DirectorySeparatorChar, System.IO.Path.GetFileName(MyFile))
            GetPath()
            gvCurrentDatabase = gvCurrentFolder & gvDatabaseName
            SetPath = True
        Catch Exception As Exception
            ShowWaitCursor(False)
            SetPath = False
            MsgBox(Exception.Message, , gvMsgHeader)
        End Try
    End Function

    ''' <summary>
    ''' The stored registration, "" when there is none.
    ''' </summary>
    Public Function GetVersion() As String
        GetVersion = fReadSetting("Version")
    End Function

    Public Sub WriteVersion(ByVal MySerial As String)
        pWriteSetting("Version", MySerial)
    End Sub

    ''' <summary>
    ''' The database file, whose creation date starts the trial.
    ''' </summary>
    Public Function GetFileName() As String
        GetFileName = gvCurrentDatabase
    End Function

End Module
