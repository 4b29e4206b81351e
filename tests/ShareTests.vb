Imports System.Net
Imports System.Net.Sockets
Imports Arknights_GlowObjective

Public Class ShareTests

    ''' <summary>
    ''' Binds a loopback listener to port 0 so the system picks an unused port, reads it back and
    ''' stops the listener; the port is only known free at that moment.
    ''' </summary>
    Private Shared Function FreePort() As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim port As Integer = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Return port
    End Function

    ''' <summary>
    ''' Clicks the main form's share menu item and returns the one open Form14_ShareForm; Single
    ''' throws if none opened or an earlier share form was left open.
    ''' </summary>
    Private Shared Function OpenShareForm(form As OperatorManagement) As Form14_ShareForm
        form.SharingOfTrainingLebelToolStripMenuItem.PerformClick()
        Return Application.OpenForms.OfType(Of Form14_ShareForm)().Single()
    End Function

    <Fact>
    Public Sub Share_UploadsKeepsIdAndReplacesOnSecondShare()
        Dim port As Integer = FreePort()
        Using folder As New AppFolder()
            Dim store As String = Path.Combine(folder.Root, "share")
            ' The port and store path go to the service as arguments; the quotes keep a store path
            ' with spaces as one argument.
            Dim service As Process = Process.Start(New ProcessStartInfo("mono", $"ShareService.exe {port} ""{store}""") With {
                .WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory, .UseShellExecute = False})
            Dim form = folder.Start()
            Try
                ' Set before the share form opens, so the form talks to this test's service.
                Global.Arknights_GlowObjective.My.MySettings.Default("ShareApiBaseUrl") = $"http://127.0.0.1:{port}"
                Dim share = OpenShareForm(form)
                ' The menu saved the user data before the form opened.
                Assert.True(File.Exists(folder.UserFile("ope.json")))
                ' status is the last Label in the form's control list and link its only LinkLabel.
                Dim status = share.Controls.OfType(Of Label)().Last()
                Dim link = share.Controls.OfType(Of LinkLabel)().Single()
                ' The store folder appearing is taken as the sign that the service is up before
                ' the first share is sent.
                PumpUntil(Function() Directory.Exists(store))
                FindButton(share, "データを共有").PerformClick()
                PumpUntil(Function() status.Text.StartsWith("データが共有されました"))

                ' The id kept from the first share ends the link and names the stored JSON file.
                Dim id As String = File.ReadAllText(folder.UserFile("id.txt"))
                Assert.EndsWith("?d=" & id, link.Text)
                ' One line high and with no inset, as Mono draws a link's text whole.
                Assert.True(link.Height <= link.PreferredHeight AndAlso link.Padding.Left = 0)
                Assert.Contains("""Code"": ""A001""", File.ReadAllText(Path.Combine(store, id & ".json")))

                ' Edit an operator, save, share again: same id, stored data replaced.
                TypeIntoCell(form.OperatorGridView, 0, "信頼度", "1,234")
                form.SaveStripMenu.PerformClick()
                ' Cleared so the next wait cannot pass on the first share's message.
                status.Text = ""
                FindButton(share, "データを共有").PerformClick()
                PumpUntil(Function() status.Text.StartsWith("データが共有されました"))
                Assert.Equal(id, File.ReadAllText(folder.UserFile("id.txt")))
                Assert.Contains("""Trust"": ""1234""", File.ReadAllText(Path.Combine(store, id & ".json")))
                share.Close()
            Finally
                ' Killed in Finally so a failed assertion leaves no service holding the port.
                service.Kill()
                form.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Share_WithServiceDown_ShowsErrorAndKeepsNoId()
        AppFolder.Run(Sub(folder, form)
                     ' Nothing listens on a freshly freed port, so the share request fails.
                     Global.Arknights_GlowObjective.My.MySettings.Default("ShareApiBaseUrl") = $"http://127.0.0.1:{FreePort()}"
                     Dim share = OpenShareForm(form)
                     Dim status = share.Controls.OfType(Of Label)().Last()
                     Dim caption As String = Nothing
                     ' The error box is modal; the callback records its caption and closes it with
                     ' OK so the click can return.
                     Using AnswerDialogs(Sub(f)
                                             caption = f.Text
                                             f.DialogResult = DialogResult.OK
                                         End Sub)
                         FindButton(share, "データを共有").PerformClick()
                         PumpUntil(Function() status.Text = "エラーが発生しました。")
                     End Using
                     Assert.Equal("エラー", caption)
                     Assert.False(File.Exists(folder.UserFile("id.txt")))
                 End Sub)
    End Sub

End Class
