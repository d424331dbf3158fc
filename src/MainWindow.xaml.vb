Class MainWindow
    Dim blnReady As Boolean

    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Me.WindowStartupLocation = WindowStartupLocation.CenterScreen
        blnReady = True
        Me.DataContext = New TestingViewModel
    End Sub

    Private Sub expander_Collapsed(sender As Object, e As RoutedEventArgs) Handles expander.Collapsed
        ' These match the starting sizes in the XAML, 55 and 460; keep both places in step.
        expander.Height = 55
        tabControl.Height = 460
    End Sub

    Private Sub expander_Expanded(sender As Object, e As RoutedEventArgs) Handles expander.Expanded
        ' The status area grows by 44 and the tabs shrink by 50.
        expander.Height = 99
        tabControl.Height = 410
    End Sub
End Class
