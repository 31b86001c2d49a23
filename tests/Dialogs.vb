Imports System.Reflection

' The tests share the program's globals and its folder, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Answers the program's modal dialogs from a Windows Forms timer on the test thread, the way a
''' user would, and notes what each one said. Questions take the queued answers in order: "Yes" or
''' "No" for a message box, the text for an InputBox, a path for a file dialog ("" cancels it). A
''' plain message is answered OK.
''' </summary>
Public Class Dialogs
    Implements IDisposable

    Public ReadOnly Said As New List(Of String)
    Private ReadOnly Answers As New Queue(Of String)
    Private ReadOnly Seen As New HashSet(Of Form)
    Private WithEvents Ticker As New Timer With {.Interval = 25}

    Public Sub New(ParamArray Answers() As String)
        Answer(Answers)
        Ticker.Start()
    End Sub

    Public Sub Answer(ParamArray Answers() As String)
        For Each Reply As String In Answers
            Me.Answers.Enqueue(Reply)
        Next
    End Sub

    ''' <summary>
    ''' The last thing said, or "" when nothing was.
    ''' </summary>
    Public ReadOnly Property Last As String
        Get
            Return If(Said.Count = 0, "", Said(Said.Count - 1))
        End Get
    End Property

    Private Shared Function Field(ByVal Target As Object, ByVal Name As String) As Object
        Dim Kind As Type = Target.GetType()
        Do Until Kind.GetField(Name, BindingFlags.NonPublic Or BindingFlags.Instance) IsNot Nothing
            Kind = Kind.BaseType
        Loop
        Return Kind.GetField(Name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Target)
    End Function

    Private Sub Ticker_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Ticker.Tick
        For Each Dialog As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Dialog.Modal AndAlso Dialog.Visible AndAlso Seen.Add(Dialog) Then
                Dialog.BeginInvoke(New Action(Sub() Reply(Dialog)))
            End If
        Next
    End Sub

    Private Function NextAnswer() As String
        Return If(Answers.Count > 0, Answers.Dequeue(), Nothing)
    End Function

    Private Sub Reply(ByVal Dialog As Form)
        Select Case Dialog.GetType().Name
            Case "MessageBoxForm"
                Said.Add(Field(Dialog, "msgbox_text"))
                If Field(Dialog, "msgbox_buttons") = MessageBoxButtons.OK Then
                    Dialog.DialogResult = DialogResult.OK
                Else
                    Dialog.DialogResult = If(NextAnswer() = "Yes", DialogResult.Yes, DialogResult.No)
                End If
            Case "DialogForm"
                Dim Answer As String = NextAnswer()
                If Answer = "" Then
                    Dialog.DialogResult = DialogResult.Cancel
                Else
                    Dim File As Object = Field(Dialog, "owner")
                    CType(Field(File, "fileNameComboBox"), ComboBox).Text = Answer
                    CType(Field(File, "openSaveButton"), Button).PerformClick()
                End If
            Case Else
                Said.Add(Dialog.Controls.OfType(Of Label)().First().Text)
                Dialog.Controls.OfType(Of TextBox)().First().Text = NextAnswer()
                Dialog.DialogResult = DialogResult.OK
        End Select
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Dispose()
    End Sub
End Class
