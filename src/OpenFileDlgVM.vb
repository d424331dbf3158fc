Public Class OpenFileDlgVM
    Implements IOpenFileDlgVM

    ''' <summary>
    ''' Puts the chosen file's text into the TextBox or RichTextBox given; returns the file's name, or "" when cancelled.
    ''' </summary>
    Public Function OpenFileDlg(ActiveTBox As Object) As String Implements IOpenFileDlgVM.OpenFileDlg
        Dim dlg As New OpenFileDialog
        If dlg.ShowDialog() = True Then
            Dim text = File.ReadAllText(dlg.FileName)
            If TypeOf ActiveTBox Is RichTextBox Then
                ActiveTBox.Document = New FlowDocument(New Paragraph(New Run(text)))
            Else
                ActiveTBox.Text = text
            End If
            Return dlg.FileName
        End If
        Return ""
    End Function
End Class
