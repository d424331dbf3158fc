Class SearchWindow
    Implements IDialog

    ''' <summary>
    ''' Shows the window modally; True when Find was pressed.
    ''' </summary>
    Public Function ShowMyDialog() As Boolean Implements IDialog.ShowMyDialog
        Return ShowDialog() = True
    End Function

    Private Sub btnFind_Click(sender As Object, e As RoutedEventArgs) Handles btnFind.Click
        DialogResult = True
    End Sub
End Class
