''' <summary>
''' Exercises TestingViewModel through its commands. Running ReadXml twice checks that names are
''' listed once, with Credits.xml expected to hold exactly those three names in order. The log test
''' writes Error.log where the view model reads it, then deletes it to check that ReadLog replaces
''' stale text with an empty string. The send test relies on the constructor's messenger
''' registration.
''' </summary>
Public Class TestingViewModelTests
    ReadOnly logPath As String = Path.Combine(AppContext.BaseDirectory, "Error.log")

    <Fact>
    Public Sub ReadXml_ListsCreditsOnce_ClearList_EmptiesIt()
        Dim vm As New TestingViewModel
        vm.ReadXmlCommand.Execute(Nothing)
        vm.ReadXmlCommand.Execute(Nothing)
        Assert.Equal({"Ada Lovelace", "Alan Turing", "Grace Hopper"}, vm.Names)
        vm.ClearListCommand.Execute(Nothing)
        Assert.Empty(vm.Names)
    End Sub

    <Fact>
    Public Sub ReadLog_ShowsLogOrNothing_ClearText_EmptiesBox()
        Dim vm As New TestingViewModel
        File.WriteAllText(logPath, "12:00: Attempted to divide by zero.")
        vm.ReadLogCommand.Execute(Nothing)
        Assert.Equal("12:00: Attempted to divide by zero.", vm.TextBoxText)
        vm.ClearTextCommand.Execute(Nothing)
        Assert.Equal("", vm.TextBoxText)
        vm.TextBoxText = "old"
        File.Delete(logPath)
        vm.ReadLogCommand.Execute(Nothing)
        Assert.Equal("", vm.TextBoxText)
    End Sub

    <Fact>
    Public Sub Send_ArrivesInNotifyText()
        Dim vm As New TestingViewModel
        vm.SendMsgCommand.Execute("hello")
        Assert.Equal("hello", vm.NotifyText)
    End Sub
End Class
