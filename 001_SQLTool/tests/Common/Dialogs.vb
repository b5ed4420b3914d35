Imports System.Reflection

''' <summary>
''' Answers the modal dialogs that the code under test shows (message boxes and the program's own
''' forms), and keeps what each message box said, as "caption: text".
''' </summary>
Public Class Dialogs
    Implements IDisposable
    Public ReadOnly Shown As New List(Of String)
    ''' <summary>What a message box is answered with.</summary>
    Public Answer As DialogResult = DialogResult.Yes
    ''' <summary>
    ''' What to do with a modal form that is not a message box (it runs after the timer's tick, so
    ''' the form may show message boxes of its own); without it such a form is closed.
    ''' </summary>
    Public OnForm As Action(Of Form)
    Private ReadOnly _Busy As New List(Of Form)
    Private WithEvents _Timer As New Timer With {.Interval = 100, .Enabled = True}

    Private Sub Tick(sender As Object, e As EventArgs) Handles _Timer.Tick
        For Each f As Form In Application.OpenForms
            If Not f.Modal OrElse Not f.Visible OrElse _Busy.Contains(f) Then Continue For
            Dim text As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            If text IsNot Nothing Then
                Shown.Add(f.Text & ": " & CStr(text.GetValue(f)))
                f.DialogResult = Answer
                f.Close()
            ElseIf OnForm Is Nothing Then
                f.Close()
            Else
                _Busy.Add(f)
                f.BeginInvoke(Sub()
                                  OnForm(f)
                                  _Busy.Remove(f)
                              End Sub)
            End If
            Exit For
        Next
    End Sub

    Public Function Said(ByVal Caption As String) As String
        Return Shown.Find(Function(s) s.StartsWith(Caption & ": "))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        _Timer.Dispose()
    End Sub
End Class
