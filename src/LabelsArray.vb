''' <summary>
''' Keeps labels both in this list and on the host form. The constructor adds the first label, and
''' each new label is auto-sized, brought to the front and tagged with the list count after adding,
''' starting at 1.
''' </summary>
Public Class LabelsArray
    Inherits CollectionBase

    Private ReadOnly HostForm As Form

    Public Function AddNewLabel() As Label
        Dim NewLabel As New Label
        List.Add(NewLabel)
        HostForm.Controls.Add(NewLabel)
        NewLabel.AutoSize = True
        NewLabel.Tag = Count
        NewLabel.BringToFront()

        Return NewLabel

    End Function

    Public Sub New(host As Form)
        Me.HostForm = host
        AddNewLabel()
    End Sub

    Default Public ReadOnly Property Item(Index As Integer) As Label
        Get
            Return DirectCast(List(Index), Label)
        End Get
    End Property
End Class
