' Drives the wizard as the program joins it: controls are found by the designer's names, clicked
' with PerformClick or set with Checked. Run as `mono Tests.exe`, so that Application.StartupPath
' is this folder, where the shipped package lands, with the stand-in manager registered.
Public Class SetupTests
    ' Written as Setup_Load writes it: Mono caches a key under the name that opened it, so only this
    ' name drops the key that the wizard reads.
    Private Const ManagerKey As String = "software\Microsoft\Windows\CurrentVersion\App Paths\CEAPPMGR.EXE"
    Private ReadOnly folder As String = Application.StartupPath

    Private Shared Function Find(ByVal form As Form, ByVal name As String) As Control
        Return form.Controls.Find(name, True)(0)
    End Function

    ' Clicks the button and returns the text of the message box that the click shows, if any.
    Private Shared Function Click(ByVal form As Form, ByVal name As String) As String
        Return MessageFrom(AddressOf CType(Find(form, name), Button).PerformClick)
    End Function

    ' Runs action and returns the text of the message box that it shows, closing the box; Mono's
    ' MessageBoxForm keeps that text in msgbox_text.
    Private Shared Function MessageFrom(ByVal action As Action) As String
        Dim text As String = Nothing
        Dim timer As New Timer() With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                For Each box As Form In Application.OpenForms
                    If box.GetType().Name = "MessageBoxForm" Then
                        timer.Stop()
                        text = CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box))
                        box.Close()
                        Exit For
                    End If
                Next
            End Sub
        timer.Start()
        action()
        timer.Dispose()
        Return text
    End Function

    ' Runs action with setup.ini replaced by text, then puts the shipped one back.
    Private Sub WithSetupIni(ByVal text As String, ByVal action As Action)
        Dim ini As String = Path.Combine(folder, "setup.ini")
        Dim shipped As String = File.ReadAllText(ini)
        File.WriteAllText(ini, text)
        Try
            action()
        Finally
            File.WriteAllText(ini, shipped)
        End Try
    End Sub

    ' Runs action with the manager registered at manager, or not at all where it is Nothing, then
    ' registers the stand-in manager again.
    Private Shared Sub WithManager(ByVal manager As String, ByVal action As Action)
        Dim registered As Object = Registry.LocalMachine.OpenSubKey(ManagerKey).GetValue("")
        Registry.LocalMachine.DeleteSubKeyTree(ManagerKey)
        If manager IsNot Nothing Then Registry.LocalMachine.CreateSubKey(ManagerKey).SetValue("", manager)
        Try
            action()
        Finally
            Registry.LocalMachine.CreateSubKey(ManagerKey).SetValue("", registered)
        End Try
    End Sub

    ' Shows the wizard; the text of the message box that its start shows, if any, is kept in message.
    Private message As String
    Private Function Start() As Form
        Dim form As New FinalSetup.Setup()
        message = MessageFrom(AddressOf form.Show)
        Return form
    End Function

    <Fact>
    Public Sub StartShowsPackageReadme()
        Using form As Form = Start()
            Assert.Equal("Pocket Notes", form.Text)
            Assert.Equal("Installation", Find(form, "Label1").Text)
            Assert.Equal("Pocket Notes will now be installed on your Pocket PC", Find(form, "Label2").Text)
            Assert.Equal(File.ReadAllText(Path.Combine(folder, "readme.txt")), Find(form, "readmetxt").Text)
            Assert.True(Find(form, "readmepanel").Visible)
        End Using
    End Sub

    <Fact>
    Public Sub BlankLineInSetupIniIsSkipped()
        WithSetupIni("Provider=Example Software" & vbCrLf & vbCrLf & "Program=Pocket Notes" & vbCrLf & "Readme=readme.txt" & vbCrLf & "EULA=license.txt" & vbCrLf & "CEFile=PocketNotes.ini" & vbCrLf,
            Sub()
                Using form As Form = Start()
                    Assert.Equal("Pocket Notes", form.Text)
                    Assert.Equal(File.ReadAllText(Path.Combine(folder, "readme.txt")), Find(form, "readmetxt").Text)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub MissingManagerAbortsAndCloses()
        WithManager(Nothing,
            Sub()
                Dim form As Form = Start()
                Assert.Equal("ActiveSync/CE Application Manager cannot be found on your system....installation aborting", message)
                Assert.False(form.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub UnreadablePackageReportsError()
        WithSetupIni("Program=Pocket Notes" & vbCrLf & "Readme=missing.txt" & vbCrLf & "EULA=license.txt" & vbCrLf,
            Sub()
                Dim form As Form = Start()
                Assert.StartsWith("There has been an error: ", message)
                form.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub NextShowsLicenceAndFinishFollowsAcceptance()
        Using form As Form = Start()
            Click(form, "nextcmd")
            Assert.Equal("License Agreement", Find(form, "Label1").Text)
            Assert.Equal(File.ReadAllText(Path.Combine(folder, "license.txt")), Find(form, "eulatxt").Text)
            Assert.True(Find(form, "eulapanel").Visible)
            Assert.False(Find(form, "readmepanel").Visible)
            Assert.True(Find(form, "backcmd").Enabled)
            Assert.False(Find(form, "nextcmd").Visible)
            Dim finish As Control = Find(form, "finishcmd")
            Assert.True(finish.Visible)
            Assert.False(finish.Enabled)
            CType(Find(form, "Acceptradio"), RadioButton).Checked = True
            Assert.True(finish.Enabled)
            CType(Find(form, "DenyRadio"), RadioButton).Checked = True
            Assert.False(finish.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub BackReturnsToReadmeWithLicenceReset()
        Using form As Form = Start()
            Click(form, "nextcmd")
            CType(Find(form, "Acceptradio"), RadioButton).Checked = True
            Click(form, "backcmd")
            Assert.True(Find(form, "readmepanel").Visible)
            Assert.False(Find(form, "eulapanel").Visible)
            Assert.True(CType(Find(form, "DenyRadio"), RadioButton).Checked)
            Assert.False(Find(form, "finishcmd").Visible)
            Assert.True(Find(form, "nextcmd").Visible)
            Assert.Equal("Installation", Find(form, "Label1").Text)
            Assert.Equal("Pocket Notes will now be installed on your Pocket PC", Find(form, "Label2").Text)
        End Using
    End Sub

    <Fact>
    Public Sub FinishInstallsCabOnDeviceAndCloseCloses()
        Dim device As String = Path.Combine(Path.GetDirectoryName(CStr(Registry.LocalMachine.OpenSubKey(ManagerKey).GetValue(""))), "device")
        If Directory.Exists(device) Then Directory.Delete(device, True)
        Dim form As Form = Start()
        Click(form, "nextcmd")
        CType(Find(form, "Acceptradio"), RadioButton).Checked = True
        Click(form, "finishcmd")
        Assert.Equal("Installation Complete", Find(form, "Label1").Text)
        Assert.StartsWith("Pocket Notes has been installed on your Pocket PC device.", Find(form, "finallabel").Text)
        Assert.True(Find(form, "finalpanel").Visible)
        For Each name As String In {"nextcmd", "backcmd", "cancelcmd", "finishcmd"}
            Assert.False(Find(form, name).Visible, name)
        Next
        Assert.True(Find(form, "closecmd").Visible)
        Click(form, "closecmd")
        Assert.True(form.IsDisposed)
        Dim waited As Integer = 0
        While Not File.Exists(Path.Combine(device, "PocketNotes.cab")) AndAlso waited < 30000
            Threading.Thread.Sleep(200)
            waited += 200
        End While
        Assert.True(File.Exists(Path.Combine(device, "PocketNotes.cab")))
    End Sub

    <Fact>
    Public Sub FinishWithManagerMissingReportsErrorAndStays()
        WithManager(Path.Combine(folder, "CEAPPMGR.EXE"),
            Sub()
                Using form As Form = Start()
                    Click(form, "nextcmd")
                    CType(Find(form, "Acceptradio"), RadioButton).Checked = True
                    Assert.StartsWith("Error: ", Click(form, "finishcmd"))
                    Assert.True(Find(form, "eulapanel").Visible)
                    Assert.False(Find(form, "finalpanel").Visible)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub CancelCloses()
        Dim form As Form = Start()
        Click(form, "cancelcmd")
        Assert.True(form.IsDisposed)
    End Sub
End Class
