Imports System.Reflection
''' <summary>
''' Answers the modal windows that a job shows, so that no test hangs on one: it keeps the text of
''' each message box and closes it (Yes, or OK, unless an answer is queued), and types the next
''' queued path into a file dialog, or cancels the dialog for an empty one. Queued steps run one
''' by one while nothing modal is open.
''' </summary>
Public Module Modal
    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly Answers As New Queue(Of DialogResult)
    Public ReadOnly Files As New Queue(Of String)
    Public ReadOnly Steps As New Queue(Of Action)

    Public Sub Run(ByVal job As Action)
        Messages.Clear()
        Using answerer As New Timer With {.Interval = 50}, stepper As New Timer With {.Interval = 100}
            AddHandler answerer.Tick, AddressOf Answer
            AddHandler stepper.Tick, Sub() If Steps.Count > 0 AndAlso Not Application.OpenForms.Cast(Of Form).Any(AddressOf IsModal) Then Steps.Dequeue()()
            answerer.Start()
            stepper.Start()
            job()
        End Using
    End Sub

    Private Function IsModal(ByVal box As Form) As Boolean
        Return box.Visible AndAlso (box.GetType().Name = "MessageBoxForm" OrElse TypeOf Field(box, "owner") Is FileDialog)
    End Function

    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs)
        For Each box As Form In Application.OpenForms.Cast(Of Form).Where(AddressOf IsModal).ToArray()
            If box.GetType().Name = "MessageBoxForm" Then
                Messages.Add(Field(box, "msgbox_text"))
                Dim yesNo As Boolean = Field(box, "msgbox_buttons") = MessageBoxButtons.YesNo
                box.DialogResult = If(Answers.Count > 0, Answers.Dequeue(), If(yesNo, DialogResult.Yes, DialogResult.OK))
            Else
                Dim dialog As FileDialog = Field(box, "owner")
                Dim file = Files.Dequeue()
                Field(dialog, "fileNameComboBox").Text = file
                Field(dialog, If(file = "", "cancelButton", "openSaveButton")).PerformClick()
            End If
        Next
    End Sub

    Private Function Field(ByVal target As Object, ByVal name As String) As Object
        Dim type As Type = target.GetType()
        While type IsNot Nothing
            Dim found As FieldInfo = type.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance)
            If found IsNot Nothing Then Return found.GetValue(target)
            type = type.BaseType
        End While
        Return Nothing
    End Function
End Module
