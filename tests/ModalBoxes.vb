''' <summary>
''' Closes the message boxes that the code under test shows itself, and records their text, so a
''' test that goes through MsgBox does not wait for a click. A Windows Forms timer ticks inside
''' the box's own modal loop.
''' </summary>
Public Class ModalBoxes
    Implements IDisposable

    Public ReadOnly Texts As New List(Of String)
    Private ReadOnly timer As New Timer With {.Interval = 50}
    ''' <summary>The button to answer with (Yes, OK, ...), by the box's DialogResult.</summary>
    Public Answer As DialogResult = DialogResult.OK

    Public Sub New()
        AddHandler timer.Tick, AddressOf CloseBoxes
        timer.Start()
    End Sub

    Private Sub CloseBoxes(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType().Name <> "MessageBoxForm" Then Continue For
            Dim field = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Texts.Add(CStr(field.GetValue(f)))
            f.DialogResult = Answer
        Next
    End Sub

    Public ReadOnly Property AllText As String
        Get
            Return String.Join(vbLf, Texts)
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Stop()
        timer.Dispose()
    End Sub
End Class
