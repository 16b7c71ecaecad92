Public Class Dialog1
    Public Function GetChooseType() As Integer
        ' The chosen entry counts from 1 in the list's order; Cancel, or no choice, gives 0.
        If Me.DialogResult = System.Windows.Forms.DialogResult.OK Then
            Return lstType.SelectedIndex + 1
        End If
        Return 0
    End Function
End Class
