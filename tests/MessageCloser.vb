Imports System.Reflection

''' <summary>
''' Answers the form's message boxes, which are modal, from a timer on the test's thread, and
''' keeps their texts. Under Mono a message box is a form of type MessageBoxForm, closed once its
''' own message loop runs.
''' </summary>
Public Class MessageCloser
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly answered As New HashSet(Of Form)
    Private WithEvents timer As New Timer With {.Interval = 100, .Enabled = True}

    Private Sub Answer(sender As Object, e As EventArgs) Handles timer.Tick
        For Each box In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
            If answered.Add(box) Then
                Messages.Add(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
                box.BeginInvoke(New MethodInvoker(AddressOf box.Close))
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Dispose()
    End Sub

End Class
