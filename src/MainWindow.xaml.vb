''' <summary>
''' Hosts a ribbon-based rich text editor: ribbon, application-menu and Quick Access Toolbar (QAT)
''' buttons all route to handlers that act on myRichTextBox, either by running the standard WPF
''' editing commands against it or by passing it to dialog view-model objects for opening, saving
''' and searching. strFileName is the state shared by New, Open and Save, and it decides whether
''' Save writes straight to disk or falls back to Save As. The constructor reads QAT button
''' visibility from application settings, and the Closed handler writes it back, so QAT changes
''' carry over between runs.
''' </summary>
Class MainWindow
    Dim blnReady As Boolean
    ''' <summary>
    ''' An empty string means no file path is known; New resets it to this, and Save then goes
    ''' through Save As.
    ''' </summary>
    Dim strFileName As String = ""
    ''' <summary>
    ''' Each dialog object is created once, along with the window, and reused for every click.
    ''' </summary>
    Dim openFileDlgVM As IOpenFileDlgVM = New OpenFileDlgVM
    Dim saveAsFileDlgVM As ISaveAsFileDlgVM = New SaveAsFileDlgVM
    Dim searchDlgVM As ISearchDlgVM = New SearchDlgVM
    Dim msgBoxService As IMsgBoxService = New MsgBoxService

    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Me.WindowStartupLocation = WindowStartupLocation.CenterScreen
        ' Collapsed rather than Hidden, so a hidden QAT button leaves no empty gap in the toolbar.
        AppCmdNewQAT.Visibility = If(MySettings.Default.AppCmdNewQAT_Visible, Visibility.Visible, Visibility.Collapsed)
        AppCmdOpenQAT.Visibility = If(MySettings.Default.AppCmdOpenQAT_Visible, Visibility.Visible, Visibility.Collapsed)
        AppCmdSaveAsQAT.Visibility = If(MySettings.Default.AppCmdSaveAsQAT_Visible, Visibility.Visible, Visibility.Collapsed)
        AppCmdCloseQAT.Visibility = If(MySettings.Default.AppCmdCloseQAT_Visible, Visibility.Visible, Visibility.Collapsed)
        blnReady = True
        Me.DataContext = New TestingViewModel
    End Sub

    Private Sub expander_Collapsed(sender As Object, e As RoutedEventArgs) Handles expander.Collapsed
        ' These match the starting sizes in the XAML, 55 and 460; keep both places in step.
        expander.Height = 55
        tabControl.Height = 460
    End Sub

    Private Sub expander_Expanded(sender As Object, e As RoutedEventArgs) Handles expander.Expanded
        ' The status area grows by 44 and the tabs shrink by 44, so both together stay at 515.
        expander.Height = 99
        tabControl.Height = 416
    End Sub

    Private Sub MainWindow_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        ' A button taken off the QAT by the ribbon's context menu is no longer among its items.
        Dim qatItems = RibbonWPF.QuickAccessToolBar.Items
        ' A button is saved as visible only if it is still among the QAT items and also still set
        ' to Visible, so either way of removing it is remembered.
        MySettings.Default.AppCmdNewQAT_Visible = qatItems.Contains(AppCmdNewQAT) AndAlso AppCmdNewQAT.Visibility = Visibility.Visible
        MySettings.Default.AppCmdOpenQAT_Visible = qatItems.Contains(AppCmdOpenQAT) AndAlso AppCmdOpenQAT.Visibility = Visibility.Visible
        MySettings.Default.AppCmdSaveAsQAT_Visible = qatItems.Contains(AppCmdSaveAsQAT) AndAlso AppCmdSaveAsQAT.Visibility = Visibility.Visible
        MySettings.Default.AppCmdCloseQAT_Visible = qatItems.Contains(AppCmdCloseQAT) AndAlso AppCmdCloseQAT.Visibility = Visibility.Visible
        MySettings.Default.Save()
    End Sub

    Private Sub RestoreQAT_Click(sender As Object, e As RoutedEventArgs) Handles RestoreQATRibbonButton.Click
        ' The array order gives each button's intended QAT slot; a missing button is inserted at
        ' its own index. For example, with only Open missing, i = 1 puts it back between New and
        ' Save As.
        Dim qatButtons = {AppCmdNewQAT, AppCmdOpenQAT, AppCmdSaveAsQAT, AppCmdCloseQAT}
        For i = 0 To qatButtons.Length - 1
            If Not RibbonWPF.QuickAccessToolBar.Items.Contains(qatButtons(i)) Then RibbonWPF.QuickAccessToolBar.Items.Insert(i, qatButtons(i))
            ' This is set even for buttons that were never removed, which undoes a Collapsed state
            ' loaded from settings.
            qatButtons(i).Visibility = Visibility.Visible
        Next
    End Sub

    Private Sub BackgroundWhite_Click(sender As Object, e As RoutedEventArgs) Handles BackgroundWhiteRibbonButton.Click
        myTextBox.Background = Brushes.White
        myRichTextBox.Background = Brushes.White
    End Sub

    Private Sub BackgroundGreen_Click(sender As Object, e As RoutedEventArgs) Handles BackgroundGreenRibbonButton.Click
        myTextBox.Background = Brushes.LightGreen
        myRichTextBox.Background = Brushes.LightGreen
    End Sub

    Private Sub Info_Click(sender As Object, e As RoutedEventArgs) Handles Info.Click
        ' Name and version come from the running assembly's metadata, not from any fixed text.
        Dim asm = Reflection.Assembly.GetExecutingAssembly().GetName()
        msgBoxService.Show($"{asm.Name} {asm.Version}", "Info")
    End Sub

    Private Function EditorText() As String
        ' A TextRange from ContentStart to ContentEnd covers the whole document and yields only
        ' its plain text, without formatting.
        Return New TextRange(myRichTextBox.Document.ContentStart, myRichTextBox.Document.ContentEnd).Text
    End Function

    Private Sub New_Click(sender As Object, e As RoutedEventArgs) Handles AppCmdNew.Click, AppCmdNewQAT.Click, [New].Click
        ' Clearing the blocks empties the document; the undo history stays with the box.
        myRichTextBox.Document.Blocks.Clear()
        strFileName = ""
        tabNothing.IsSelected = True
    End Sub

    Private Sub Open_Click(sender As Object, e As RoutedEventArgs) Handles AppCmdOpen.Click, AppCmdOpenQAT.Click, Open.Click
        tabNothing.IsSelected = True
        ' The dialog object loads the file into the box itself. An empty result leaves the
        ' previous strFileName unchanged.
        Dim fileName = openFileDlgVM.OpenFileDlg(myRichTextBox)
        If fileName <> "" Then strFileName = fileName
    End Sub

    Private Sub SaveAs_Click(sender As Object, e As RoutedEventArgs) Handles AppCmdSaveAs.Click, AppCmdSaveAsQAT.Click, SaveAs.Click
        ' The text and the box are passed separately; this handler does not change strFileName.
        saveAsFileDlgVM.SaveAsFileDlg(EditorText(), myRichTextBox)
    End Sub

    Private Sub Save_Click(sender As Object, e As RoutedEventArgs) Handles Save.Click
        If strFileName = "" Then
            SaveAs_Click(sender, e)
        Else
            ' WriteAllText creates or overwrites the file, and only the plain text from EditorText
            ' is written.
            File.WriteAllText(strFileName, EditorText())
        End If
    End Sub

    Private Sub Print_Click(sender As Object, e As RoutedEventArgs) Handles AppCmdPrint.Click
        Dim dlg As New PrintDialog
        ' ShowDialog returns a nullable Boolean; comparing it to True skips printing both on
        ' cancel and when the result is Nothing.
        If dlg.ShowDialog() = True Then
            ' The FlowDocument behind the box supplies the paginator, and the window's Title
            ' becomes the print job description.
            dlg.PrintDocument(CType(myRichTextBox.Document, IDocumentPaginatorSource).DocumentPaginator, Title)
        End If
    End Sub

    Private Sub Close_Click(sender As Object, e As RoutedEventArgs) Handles AppCmdClose.Click, AppCmdCloseQAT.Click
        Me.Close()
    End Sub

    Private Sub Cut_Click(sender As Object, e As RoutedEventArgs) Handles ClipboardCmdCut.Click
        ' Passing myRichTextBox as the target sends the command to the editor even when a ribbon
        ' button has keyboard focus; every editing handler below relies on the same pattern.
        ApplicationCommands.Cut.Execute(Nothing, myRichTextBox)
    End Sub

    Private Sub Copy_Click(sender As Object, e As RoutedEventArgs) Handles ClipboardCmdCopy.Click
        ApplicationCommands.Copy.Execute(Nothing, myRichTextBox)
    End Sub

    Private Sub Paste_Click(sender As Object, e As RoutedEventArgs) Handles ClipboardCmdPaste.Click
        ApplicationCommands.Paste.Execute(Nothing, myRichTextBox)
    End Sub

    Private Sub Undo_Click(sender As Object, e As RoutedEventArgs) Handles UndoRibbonButton.Click
        ApplicationCommands.Undo.Execute(Nothing, myRichTextBox)
    End Sub

    Private Sub Redo_Click(sender As Object, e As RoutedEventArgs) Handles RedoRibbonButton.Click
        ApplicationCommands.Redo.Execute(Nothing, myRichTextBox)
    End Sub

    Private Sub Left_Click(sender As Object, e As RoutedEventArgs) Handles LeftAlignRibbonButton.Click
        ' Alignment applies to the paragraphs touched by the current selection.
        EditingCommands.AlignLeft.Execute(Nothing, myRichTextBox)
    End Sub

    Private Sub Center_Click(sender As Object, e As RoutedEventArgs) Handles CenterRibbonButton.Click
        EditingCommands.AlignCenter.Execute(Nothing, myRichTextBox)
    End Sub

    Private Sub Right_Click(sender As Object, e As RoutedEventArgs) Handles RightAlignRibbonButton.Click
        EditingCommands.AlignRight.Execute(Nothing, myRichTextBox)
    End Sub

    Private Sub Bold_Click(sender As Object, e As RoutedEventArgs) Handles BoldRibbonButton.Click
        EditingCommands.ToggleBold.Execute(Nothing, myRichTextBox)
    End Sub

    Private Sub Italic_Click(sender As Object, e As RoutedEventArgs) Handles ItalicRibbonButton.Click
        EditingCommands.ToggleItalic.Execute(Nothing, myRichTextBox)
    End Sub

    Private Sub Underline_Click(sender As Object, e As RoutedEventArgs) Handles UnderlineRibbonButton.Click
        EditingCommands.ToggleUnderline.Execute(Nothing, myRichTextBox)
    End Sub

    Private Sub Bullets_Click(sender As Object, e As RoutedEventArgs) Handles BulletsRibbonButton.Click
        EditingCommands.ToggleBullets.Execute(Nothing, myRichTextBox)
    End Sub

    Private Sub Search_Click(sender As Object, e As RoutedEventArgs) Handles SearchRibbonButton.Click
        tabNothing.IsSelected = True
        ' The search dialog object gets the box itself, so any find or select work is done on the
        ' live document.
        searchDlgVM.SearchDlg(myRichTextBox)
    End Sub
End Class
