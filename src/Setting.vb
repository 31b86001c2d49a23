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
        Dim iFolder As String = fReadSetting("Folder")
        Dim iDatabase As String = fReadSetting("Database")
        If iFolder <> "" Then gvCurrentFolder = iFolder
        If iDatabase <> "" Then gvDatabaseName = iDatabase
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

    Private Declare Function statx Lib "libc" (ByVal DirFd As Integer, ByVal Path As String, ByVal Flags As Integer, ByVal Mask As Integer, ByVal Buffer As Byte()) As Integer

    ''' <summary>
    ''' When MyFile was made. Mono on Linux gives a file's last change as its creation time, so the
    ''' birth time that the system keeps is taken where it is the earlier.
    ''' </summary>
    Public Function GetCreationTime(ByVal MyFile As String) As Date
        Dim iStat(255) As Byte
        GetCreationTime = System.IO.File.GetCreationTime(MyFile)
        Try
            ' statx(AT_FDCWD, MyFile, 0, STATX_BTIME) puts the birth time's seconds at byte 80.
            If statx(-100, MyFile, 0, &H800, iStat) = 0 AndAlso (BitConverter.ToInt32(iStat, 0) And &H800) <> 0 Then
                Dim iBorn As Date = DateTimeOffset.FromUnixTimeSeconds(BitConverter.ToInt64(iStat, 80)).LocalDateTime
                If iBorn < GetCreationTime Then GetCreationTime = iBorn
            End If
        Catch Exception As Exception
            ' No statx here: the runtime's creation time stands.
        End Try
    End Function

    ''' <summary>
    ''' The database file, whose creation date starts the trial.
    ''' </summary>
    Public Function GetFileName() As String
        GetFileName = gvCurrentDatabase
    End Function

End Module
