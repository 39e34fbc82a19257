''' <summary>
''' While it lives, answers each box that opens over a window (every 200 ms) and counts the boxes.
''' </summary>
Public Class BoxAnswerer
    Implements IDisposable

    Public Count As Integer
    Private ReadOnly timer As New Timer With {.Interval = 200, .Enabled = True}

    Public Sub New(window As Form, Optional answer As DialogResult = DialogResult.Cancel)
        AddHandler timer.Tick, Sub()
                                   For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot window).ToList()
                                       Count += 1
                                       box.DialogResult = answer
                                   Next
                               End Sub
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Dispose()
    End Sub
End Class
