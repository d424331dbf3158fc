''' <summary>
''' Shows a save dialog, and only on confirmation writes sText to the chosen path, replacing its
''' contents, and returns True; otherwise False.
''' </summary>
Public Class SaveAsFileDlgVM
    Implements ISaveAsFileDlgVM

    Public Function SaveAsFileDlg(sText As String, ActiveTBox As Object) As Boolean Implements ISaveAsFileDlgVM.SaveAsFileDlg
        Dim dlg As New SaveFileDialog
        If dlg.ShowDialog() = True Then
            File.WriteAllText(dlg.FileName, sText)
            Return True
        End If
        Return False
    End Function
End Class
