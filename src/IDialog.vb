' Declares dialog contracts that return the user's outcome: a WPF message box, open, save-as and
' search dialogs that take the active text box as an untyped Object, and a generic dialog.
Imports System.Windows

Public Interface IMsgBoxService
    ''' <summary>
    ''' Only the text is required; otherwise an OK button, asterisk icon and None default result
    ''' apply.
    ''' </summary>
    Function Show(
        msgBoxText As String,
        Optional title As String = Nothing,
        Optional button As MessageBoxButton = MessageBoxButton.OK,
        Optional img As MessageBoxImage = MessageBoxImage.Asterisk,
        Optional defaultReturn As MessageBoxResult = MessageBoxResult.None) As MessageBoxResult
End Interface

Public Interface IOpenFileDlgVM
    Function OpenFileDlg(ActiveTBox As Object) As String
End Interface

Public Interface ISaveAsFileDlgVM
    Function SaveAsFileDlg(sText As String, ActiveTBox As Object) As Boolean
End Interface

Public Interface ISearchDlgVM
    Function SearchDlg(ActiveTBox As Object) As Boolean
End Interface

Public Interface IDialog
    Function ShowMyDialog() As Boolean
End Interface
