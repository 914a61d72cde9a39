Imports System.Reflection

''' <summary>
''' Answers the program's modal dialogs (MsgBox, InputBox and the file dialogs) as a user would,
''' and keeps what the message boxes said. Answers are given in the order the dialogs come:
''' a MsgBoxResult for a message box, a text for an input box, a file's path for a file dialog
''' (Nothing cancels it). A message box with no answer waiting is answered OK, or No where it asks.
''' </summary>
Public Class Dialogs
    Public Shared ReadOnly Said As New List(Of String)
    Private Shared ReadOnly Answers As New Queue(Of Object)
    Private Shared ReadOnly Handled As New HashSet(Of Form)
    Private Shared WithEvents Watch As Timer
    Private Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>
    ''' Forgets what was said, and starts watching on this thread. Answers already given stay for
    ''' the dialogs to come, such as those of a start.
    ''' </summary>
    Public Shared Sub Reset()
        Said.Clear()
        Handled.Clear()
        If Watch Is Nothing Then
            Watch = New Timer With {.Interval = 20}
            Watch.Start()
        End If
    End Sub

    Public Shared Sub Answer(ByVal ParamArray Values() As Object)
        For Each Value As Object In Values
            Answers.Enqueue(Value)
        Next
    End Sub

    ''' <summary>The last thing a message box said.</summary>
    Public Shared ReadOnly Property Last() As String
        Get
            Return If(Said.Count = 0, "", Said(Said.Count - 1))
        End Get
    End Property

    Private Shared Sub Watch_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Watch.Tick
        For Each Dialog As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form)())
            If Dialog.Visible AndAlso Not Handled.Contains(Dialog) Then
                Select Case Dialog.GetType().Name
                    Case "MessageBoxForm"
                        Handled.Add(Dialog)
                        AnswerMessage(Dialog)
                    Case "DialogForm"
                        Handled.Add(Dialog)
                        AnswerFile(Dialog)
                    Case "Form"
                        Handled.Add(Dialog)
                        AnswerInput(Dialog)
                End Select
            End If
        Next
    End Sub

    Private Shared Function Field(ByVal Owner As Object, ByVal Name As String) As Object
        Dim Type As Type = Owner.GetType()
        Do Until Type.GetField(Name, Hidden) IsNot Nothing
            Type = Type.BaseType
        Loop
        Return Type.GetField(Name, Hidden).GetValue(Owner)
    End Function

    Private Shared Sub AnswerMessage(ByVal Dialog As Form)
        Said.Add(CStr(Field(Dialog, "msgbox_text")))
        Dim Asks As Boolean = CType(Field(Dialog, "msgbox_buttons"), MessageBoxButtons) = MessageBoxButtons.YesNo
        If Answers.Count > 0 AndAlso TypeOf Answers.Peek() Is MsgBoxResult Then
            Dialog.DialogResult = CType(Answers.Dequeue(), DialogResult)
        Else
            Dialog.DialogResult = If(Asks, DialogResult.No, DialogResult.OK)
        End If
    End Sub

    Private Shared Sub AnswerFile(ByVal Dialog As Form)
        Dim FileDialog As Object = Field(Dialog, "owner")
        Dim Path As String = If(Answers.Count > 0, CStr(Answers.Dequeue()), Nothing)
        If Path Is Nothing Then
            CType(Field(FileDialog, "cancelButton"), Button).PerformClick()
        Else
            CType(Field(FileDialog, "fileNameComboBox"), ComboBox).Text = Path
            CType(Field(FileDialog, "openSaveButton"), Button).PerformClick()
        End If
    End Sub

    Private Shared Sub AnswerInput(ByVal Dialog As Form)
        Dim Text As String = If(Answers.Count > 0, CStr(Answers.Dequeue()), "")
        For Each Control As Control In Dialog.Controls
            If TypeOf Control Is TextBox Then Control.Text = Text
        Next
        Dialog.DialogResult = DialogResult.OK
    End Sub
End Class
