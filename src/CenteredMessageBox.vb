''' <summary>
''' While in use, the next message box is shown centred over the owner form. The message box is a
''' managed form here, so a callback queued on the owner runs inside the box's modal loop, finds it
''' among the open forms and moves it; Dispose stops a callback that has found no box.
''' </summary>
Public Class CenteredMessageBox
    Implements IDisposable

    Private ReadOnly _owner As Form
    Private _done As Boolean = False

    Public Sub New(owner As Form)
        _owner = owner
        If _owner.IsHandleCreated Then
            _owner.BeginInvoke(New MethodInvoker(AddressOf CenterMessageBox))
        End If
    End Sub

    Private Sub CenterMessageBox()
        If _done Then
            Return
        End If
        For Each box As Form In Application.OpenForms
            If box.GetType().Name = "MessageBoxForm" AndAlso box.Visible Then
                box.Location = New Point(_owner.Left + (_owner.Width - box.Width) \ 2,
                                         _owner.Top + (_owner.Height - box.Height) \ 2)
                _done = True
                Return
            End If
        Next
        ' Not shown yet: look again on the next pass of the message loop.
        _owner.BeginInvoke(New MethodInvoker(AddressOf CenterMessageBox))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _done = True
    End Sub

End Class
