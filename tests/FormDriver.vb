Imports System.Windows.Forms

''' <summary>
''' Answers the message boxes and dialogs that a job opens, as its user would, so that a test of a
''' form runs unattended. Message boxes take the next answer queued, else Yes, OK or Abort (Cancel for
''' Retry/Cancel); other modal dialogs go to the test's handler.
''' </summary>
Public Module FormDriver

    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly Answers As New Queue(Of DialogResult)
    Public Dialog As Action(Of Form)
    Private WithEvents Clock As Timer

    Public Sub Drive(Optional ByVal handler As Action(Of Form) = Nothing)
        Messages.Clear()
        Answers.Clear()
        Dialog = handler
        If Clock Is Nothing Then
            Clock = New Timer()
            Clock.Interval = 50
        End If
        Clock.Start()
    End Sub

    Private Sub Clock_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Clock.Tick
        For Each f As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form)())
            If Not f.Modal OrElse Not f.Visible Then Continue For
            If f.GetType.Name = "MessageBoxForm" Then
                Dim kind As Type = f.GetType
                Messages.Add(CStr(kind.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                If Answers.Count > 0 Then
                    f.DialogResult = Answers.Dequeue()
                Else
                    Select Case CType(kind.GetField("msgbox_buttons", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), MessageBoxButtons)
                        Case MessageBoxButtons.YesNo, MessageBoxButtons.YesNoCancel
                            f.DialogResult = DialogResult.Yes
                        Case MessageBoxButtons.RetryCancel
                            f.DialogResult = DialogResult.Cancel
                        Case MessageBoxButtons.AbortRetryIgnore
                            f.DialogResult = DialogResult.Abort
                        Case Else
                            f.DialogResult = DialogResult.OK
                    End Select
                End If
            ElseIf Dialog IsNot Nothing Then
                Dialog(f)
            Else
                f.DialogResult = DialogResult.Cancel
            End If
        Next
    End Sub

    ''' <summary>Lets the form's queued events run, as they would between a user's actions.</summary>
    Public Sub Settle()
        For i As Integer = 1 To 5
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Next
    End Sub

    ''' <summary>A private field or WithEvents member of a form, as its handlers reach it.</summary>
    Public Function Member(ByVal owner As Object, ByVal name As String) As Object
        Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim f As Reflection.FieldInfo = owner.GetType.GetField(name, flags)
        If f IsNot Nothing Then Return f.GetValue(owner)
        Return owner.GetType.GetProperty(name, flags).GetValue(owner, Nothing)
    End Function
End Module
