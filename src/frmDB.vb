''' <summary>
''' Shows the database's size, record count and path in three controls, and refreshes them through
''' DatabaseText.pLoadDbStats on load and after each compact, move or default-path action, so the
''' figures follow the file.
''' </summary>
Public Class frmDB

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

#Region "Database Actions"

    Private Sub frmDB_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DatabaseText.pLoadDbStats(lblDB_Size, lblDB_Records, txtDB_Path)
    End Sub

    Private Sub btnDB_Compact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDB_Compact.Click
        ' pCompactDb reports no error itself, so a failure is told here.
        If Not DatabaseText.pCompactDb(cbxDB_Backup.Checked) Then
            ' The cursor is reset before the message box, as SetPath does before its own message.
            ShowWaitCursor(False)
            MsgBox("Unable to compact database.", , gvMsgHeader)
        End If
        ' Reloaded whether or not the compact succeeded, so the labels show the file as it now
        ' stands.
        DatabaseText.pLoadDbStats(lblDB_Size, lblDB_Records, txtDB_Path)
    End Sub

    Private Sub btnDB_Path_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDB_Path.Click
        DatabaseText.gpDBPath()
        DatabaseText.pLoadDbStats(lblDB_Size, lblDB_Records, txtDB_Path)
    End Sub

    Private Sub btnDB_Default_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDB_Default.Click
        DatabaseText.gpDBDefaultPath()
        DatabaseText.pLoadDbStats(lblDB_Size, lblDB_Records, txtDB_Path)
    End Sub

#End Region

End Class
