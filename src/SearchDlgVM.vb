''' <summary>
''' Asks for a word through SearchWindow, then walks the RichTextBox's document forward one context
''' position at a time, searching the text of each run with a case-sensitive IndexOf. The first hit
''' is selected, the box is focused and True is returned. Cancelling or leaving the word empty
''' returns False without a message, while reaching the end of the document shows a "not found" box
''' and returns False.
''' </summary>
Public Class SearchDlgVM
    Implements ISearchDlgVM

    Private ReadOnly msgBoxService As IMsgBoxService = New MsgBoxService

    ''' <summary>
    ''' Selects the first match of the word asked for in the RichTextBox given.
    ''' </summary>
    Public Function SearchDlg(ActiveTBox As Object) As Boolean Implements ISearchDlgVM.SearchDlg
        Dim dlg As New SearchWindow
        If Not dlg.ShowMyDialog() OrElse dlg.txtSearch.Text = "" Then Return False
        Dim word = dlg.txtSearch.Text
        Dim rtb As RichTextBox = ActiveTBox
        Dim pos = rtb.Document.ContentStart
        Do While pos IsNot Nothing
            If pos.GetPointerContext(LogicalDirection.Forward) = TextPointerContext.Text Then
                Dim i = pos.GetTextInRun(LogicalDirection.Forward).IndexOf(word)
                If i >= 0 Then
                    Dim start = pos.GetPositionAtOffset(i)
                    rtb.Selection.Select(start, start.GetPositionAtOffset(word.Length))
                    rtb.Focus()
                    Return True
                End If
            End If
            pos = pos.GetNextContextPosition(LogicalDirection.Forward)
        Loop
        msgBoxService.Show($"""{word}"" not found", "Search")
        Return False
    End Function
End Class
