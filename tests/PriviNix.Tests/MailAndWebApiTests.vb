Imports System.IO
Imports System.Threading
Imports DorraLor.Infos.Mail
Imports SeldeRia.ApiActions
Imports SeldeRia.Base
Imports SeldeRia.Models
Imports Xunit

Public Class MailAndWebApiTests

    <Fact>
    Public Sub TestMailIsRefusedForAWrongPasswordAndReachesTheLocalSmtpServerWithTheRightOne()
        ' A fresh folder per run; the SMTP script writes each received message into it as the .eml
        ' and .env files read below.
        Dim OutDir = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(OutDir)
        Using Server = LocalServer.Smtp(OutDir), Dlg As New DorraLor.Dx.Forms.fSmtpServer
            ' Starts with a wrong password so that the first send must be refused.
            Dlg.SmtpServerInfo = New SmtpServerInfo With {.Servername = "127.0.0.1", .Port = Server.Port, .Username = "user", .Password = "falsch", .FromAdress = "saege@example.org"}
            Dlg.Show()
            Dim Reported = ""
            ' WhenShown is registered before the click, so the message box opened by the test
            ' button is caught and clicked, and its text is stored in Reported.
            Dim Send = Sub()
                           FrameworkDxTests.WhenShown(Function(f) TypeOf f Is DorraLor.Dx.Forms.fMessageBoxForm, Sub(Box) Reported = FrameworkDxTests.Click(Box))
                           Dlg.Controls.Find("btnTestEmail", True).Cast(Of System.Windows.Forms.Button).Single.PerformClick()
                       End Sub
            Send()
            Assert.Contains("Authentication credentials invalid", Reported)
            Dlg.SmtpServerInfo.Password = "secret"
            Send()
            Assert.Contains("Testmail wurde versendet.", Reported)
            ' Without ZielAdresse the test mail goes to FromAdress, as the mail0 envelope shows;
            ' once it is set, the mail goes to the address given here.
            Dlg.Parameter.ZielAdresse = "saege@holzwerk.online"
            ' Clears the earlier text so the next assertion cannot pass on the previous box's
            ' message.
            Reported = ""
            Send()
            Assert.Contains("Testmail wurde versendet.", Reported)
        End Using
        ' The files are read after the Using block, when the server process has ended.
        Dim Eml = File.ReadAllText(Path.Combine(OutDir, "mail0.eml"))
        Assert.Contains("Subject: Test-Email", Eml)
        Dim Envelope = File.ReadAllText(Path.Combine(OutDir, "mail0.env"))
        Assert.Contains("to=['saege@example.org']", Envelope)
        Assert.Contains("auth=True", Envelope)
        Assert.Contains("to=['saege@holzwerk.online']", File.ReadAllText(Path.Combine(OutDir, "mail2.env")))
    End Sub

    ''' <summary>
    ''' Points an action at the local stub and sets its client, user and secret keys; it is handed
    ''' to each action's constructor as a callback.
    ''' </summary>
    Private Shared Sub Customize(Port As Integer, Secret As String, Action As ActionBase)
        Action.ApiHelperClient.EndPointBase = $"http://127.0.0.1:{Port}"
        Action.ApiHelperClient.ClientKey = "client-1"
        Action.ApiHelperClient.UserKey = "user-1"
        Action.SecretKey = Secret
    End Sub

    <Fact>
    Public Sub LicenceRegistrationIsSentSignedAndRefused()
        Using Server = LocalServer.WebApi("s3cret")
            Dim Register As New RegisterProductAction(Sub(a) Customize(Server.Port, "s3cret", a), New RegisterProductSource With {.ProductNumber = 1})
            ' The right secret is used, yet registration is refused; the status code is read from
            ' the action's last HTTP result.
            Dim Refused = Assert.ThrowsAny(Of Exception)(Sub() Register.DoActionAsync(CancellationToken.None).GetAwaiter.GetResult())
            Assert.Equal(481, CInt(Register.ApiHelperClient.HttpRequestResult.StatusCode))

            ' A secret that differs from the server's gives status 460, which is not the 481 of
            ' the refusal above.
            Dim WrongKey As New RegisterProductAction(Sub(a) Customize(Server.Port, "falsch", a), New RegisterProductSource With {.ProductNumber = 1})
            Assert.ThrowsAny(Of Exception)(Sub() WrongKey.DoActionAsync(CancellationToken.None).GetAwaiter.GetResult())
            Assert.Equal(460, CInt(WrongKey.ApiHelperClient.HttpRequestResult.StatusCode))
            ' The refusal carries a message that is not empty.
            Assert.NotEqual(Refused.Message, "")
        End Using
    End Sub

    <Fact>
    Public Sub OnlineProjectIsSavedAndOpenedAndCalculationWithoutTicketIsRefused()
        Using Server = LocalServer.WebApi("s3cret")
            Dim Cb As Action(Of ActionBase) = Sub(a) Customize(Server.Port, "s3cret", a)
            ' Creates a project group at ParentId -1; the returned Id becomes the folder of the
            ' saved project.
            Dim Folder = New SeldeRia.ApiActions.UpdateRowAction(Cb, New SeldeRia.Models.UpdateRowSource With {
                .ItemChangedType = DorraLor.En.ItemChangedType.Add, .RowType = SeldeRia.Models.UpdateRowSource.RowTypeEnum.ProjectGroup, .ParentId = -1, .Name = "Kunde A"}).DoActionAsync(CancellationToken.None).GetAwaiter.GetResult()
            Assert.True(Folder.Success)

            ' A minimal project with one material and one cut item of 800 by 300, count 3, for the
            ' save and open round trip.
            Dim Project As New CutOptiOnlineObjects.OptiOnlineProject
            Project.Source.Materials.Add(New CutOptiOnlineObjects.OptiOnlineMaterial With {.Key = "Buche19", .CutWidth = 4})
            Project.Source.Cuts.Add(New CutOptiOnlineObjects.OptiOnlineSourceCut With {.MaterialKey = "Buche19", .Width = 800, .Height = 300, .Count = 3})
            Dim Saved = New SeldeRia.ApiActions.ProjectSaveAction(Cb, New SeldeRia.Models.ProjectSaveSource With {.OptiOnlineProject = Project, .FolderId = Folder.Id, .ProjectName = "Regal"}).DoActionAsync(CancellationToken.None).GetAwaiter.GetResult()
            ' Opens the project by the id that the save returned; name, folder and cut width must
            ' survive the trip.
            Dim Opened = New SeldeRia.ApiActions.ProjectOpenAction(Cb, New SeldeRia.Models.ProjectOpenSource With {.ProjectId = Saved.ProjectId}).DoActionAsync(CancellationToken.None).GetAwaiter.GetResult()
            Assert.Equal("Regal", Opened.ProjectName)
            Assert.Equal(Folder.Id, Opened.FolderId)
            Assert.Equal(800.0, Opened.OptiOnlineProject.Source.Cuts.Single.Width)

            ' A calculation with ticket number "T-0" is refused with status 465.
            Dim Calculate As New SeldeRia.ApiActions.CalculateAction(Cb, New SeldeRia.Models.CalculateSource With {.OptiOnlineSource = Project.Source, .TicketNumber = "T-0"})
            Assert.ThrowsAny(Of Exception)(Sub() Calculate.DoActionAsync(CancellationToken.None).GetAwaiter.GetResult())
            Assert.Equal(465, CInt(Calculate.ApiHelperClient.HttpRequestResult.StatusCode))
        End Using
    End Sub

End Class
