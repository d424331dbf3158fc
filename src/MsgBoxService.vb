''' <summary>
''' Forwards each call straight to WPF's MessageBox.Show, so callers depend on IMsgBoxService; by
''' default the title is Nothing, the button OK and the icon Asterisk.
''' </summary>
Public Class MsgBoxService
    Implements IMsgBoxService

    Public Function Show(
        msgBoxText As String,
        Optional title As String = Nothing,
        Optional button As MessageBoxButton = MessageBoxButton.OK,
        Optional img As MessageBoxImage = MessageBoxImage.Asterisk,
        Optional defaultReturn As MessageBoxResult = MessageBoxResult.None) As MessageBoxResult Implements IMsgBoxService.Show
        Return MessageBox.Show(msgBoxText, title, button, img, defaultReturn)
    End Function
End Class
