''' <summary>
''' Backs a view with bindable properties and commands. Its constructor registers it with the
''' default WeakReferenceMessenger, so any ValueChangedMessage(Of String) sent, SendMsgCommand
''' included, sets NotifyText on each registered instance still alive. GetError forces an integer
''' division by zero, appends a timestamped line with the message to Error.log in the application
''' directory, then shows the message. ReadLog loads that same file into TextBoxText, or empties the
''' text when the file is absent. ReadXml clears Names before adding each Name element's value from
''' Credits.xml, so repeated runs don't duplicate entries.
''' </summary>
Public Class TestingViewModel
    Inherits ObservableObject

    Private ReadOnly msgBoxService As IMsgBoxService = New MsgBoxService
    Private ReadOnly openFileDlgVM As IOpenFileDlgVM = New OpenFileDlgVM
    Private ReadOnly logPath As String = Path.Combine(AppContext.BaseDirectory, "Error.log")

    Public Sub New()
        WeakReferenceMessenger.Default.Register(Of TestingViewModel, ValueChangedMessage(Of String))(Me, Sub(r, m) r.NotifyText = m.Value)
    End Sub

    Private _textBoxText As String = ""
    Public Property TextBoxText As String
        Get
            Return _textBoxText
        End Get
        Set(value As String)
            SetProperty(_textBoxText, value)
        End Set
    End Property

    Private _notifyText As String = ""
    Public Property NotifyText As String
        Get
            Return _notifyText
        End Get
        Set(value As String)
            SetProperty(_notifyText, value)
        End Set
    End Property

    Public ReadOnly Property Names As New ObservableCollection(Of String)

    Public ReadOnly Property TestMsgCommand As New RelayCommand(Sub() msgBoxService.Show(TextBoxText))
    Public ReadOnly Property GetErrorCommand As New RelayCommand(AddressOf GetError)
    Public ReadOnly Property ReadLogCommand As New RelayCommand(AddressOf ReadLog)
    Public ReadOnly Property ClearTextCommand As New RelayCommand(Sub() TextBoxText = "")
    Public ReadOnly Property ReadXmlCommand As New RelayCommand(AddressOf ReadXml)
    Public ReadOnly Property ClearListCommand As New RelayCommand(Sub() Names.Clear())
    Public ReadOnly Property OpenFileCommand As New RelayCommand(Of Object)(Sub(box) openFileDlgVM.OpenFileDlg(box))
    Public ReadOnly Property SendMsgCommand As New RelayCommand(Of String)(Sub(text) WeakReferenceMessenger.Default.Send(New ValueChangedMessage(Of String)(text)))

    Private Sub GetError()
        Try
            Dim zero As Integer = 0
            Dim result As Integer = 1 \ zero
        Catch ex As Exception
            File.AppendAllText(logPath, $"{Now}: {ex.Message}{Environment.NewLine}")
            msgBoxService.Show(ex.Message, img:=MessageBoxImage.Error)
        End Try
    End Sub

    Private Sub ReadLog()
        TextBoxText = If(File.Exists(logPath), File.ReadAllText(logPath), "")
    End Sub

    Private Sub ReadXml()
        Names.Clear()
        For Each name In XDocument.Load(Path.Combine(AppContext.BaseDirectory, "Credits.xml"))...<Name>
            Names.Add(name.Value)
        Next
    End Sub
End Class
