Imports System.IO
Imports System.Net
Imports jp.pelrora.LabelPrintClient.K01P02V01
Imports jp.pelrora.LabelPrintClient.Z01I01V01.Configuration

Public Class VersionTests

    ''' <summary>Starts the center stand-in on a free port of this machine and points the settings at it.</summary>
    Private Shared Function StartCenter(ByVal newest As String, ByVal folder As String) As HttpListener
        ' Port 0 lets the system pick a free loopback port. The probe is stopped so the
        ' HttpListener can bind that port.
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        SystemContext.SysInfo.CenterUrl = "http://127.0.0.1:" & port & "/"
        Return Center.CenterServer.Start(port, newest, folder)
    End Function

    Private Shared Sub Click(ByVal form As Form, ByVal name As String)
        ' The search covers nested controls. First fails if no button has that name.
        form.Controls.Find(name, True).OfType(Of Button).First().PerformClick()
    End Sub

    <Fact>
    Public Sub VersionWindowShowsTheRowsTheSoftwareVersionAndTheLastCheck()
        Dim flag As String = Path.Combine(Application.StartupPath, "YPRVERUPNG")
        ' The flag file exists only during this test. With it present, the version label is
        ' expected in red.
        File.WriteAllText(flag, "")
        Try
            Using menu As New MenuSession
                Dim seen As New List(Of String)
                menu.Dialogs.OnForm = Sub(f)
                                          Dim help As FrmHelp = f
                                          seen.AddRange(help.pnlVersion.Controls.Cast(Of Control).Select(Function(c) c.Text))
                                          seen.Add(help.lblVersion.Text & If(help.lblVersion.ForeColor = Color.Red, " red", ""))
                                          seen.Add(help.lblCPUMode.Text)
                                          seen.Add(help.lblDouiYmd.Text)
                                          seen.Add(help.btnNewVersionConfirm.Enabled & " " & help.UpdateButton.Enabled)
                                          Click(help, "btnOK")
                                      End Sub
                menu.Button("バージョン@1情報").PerformClick()
                ' Expected in this order: the texts of the version rows, the software version and
                ' its red mark, the process bitness, the terms agreement line, then whether the
                ' check and update buttons are enabled.
                Assert.Equal({"郵便番号マスタ", "Ver.2026.11", "運賃マスタ", "Ver.2026.10", "Ver.1.0.0 red",
                              If(Environment.Is64BitProcess, "(64bit)", "(32bit)"), "2026年12月01日09:30　利用規約同意済み", "True True"}, seen)
            End Using
        Finally
            File.Delete(flag)
        End Try
    End Sub

    <Fact>
    Public Sub VersionCheckTellsWhetherTheCenterHasANewerVersionAndRecordsTheCheck()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "center-" & Guid.NewGuid().ToString("N"))
        Using menu As New MenuSession
            menu.Dialogs.OnForm = Sub(f)
                                      Click(f, "btnNewVersionConfirm")
                                      Click(f, "btnOK")
                                  End Sub
            Dim newer As HttpListener = StartCenter("1.1.0", folder)
            menu.Button("バージョン@1情報").PerformClick()
            newer.Close()
            ' The check is recorded in row AC. The value is 14 characters long, and its first ten
            ' are the current hour as yyyyMMddHH.
            Dim checkedAt As String = MenuSession.Scalar("SELECT before_check_date FROM T070VerInf WHERE ver_kbn = 'AC'")
            Assert.Equal(Date.Now.ToString("yyyyMMddHH"), checkedAt.Substring(0, 10))
            Assert.Equal(14, checkedAt.Length)
            Dim same As HttpListener = StartCenter("1.0.0", folder)
            menu.Button("バージョン@1情報").PerformClick()
            same.Close()
            menu.Button("バージョン@1情報").PerformClick()
            Assert.Equal(3, menu.Dialogs.Messages.Count)
            Assert.StartsWith("最新版 Ver.1.1.0 があります。", menu.Dialogs.Messages(0))
            Assert.Equal("ご利用中の Ver.1.0.0 は最新版です。", menu.Dialogs.Messages(1))
            Assert.StartsWith("センターに接続できませんでした。", menu.Dialogs.Messages(2))
        End Using
    End Sub

    <Fact>
    Public Sub UpdateRaisesTheStoredVersionStartsTheUpdaterAndEndsTheClient()
        Dim log As String = Path.Combine(Application.StartupPath, "Updater.log")
        File.Delete(log)
        Using menu As New MenuSession("UPDATE T070VerInf SET new_ver = '1.2.0' WHERE ver_kbn = '06'")
            menu.Dialogs.OnForm = Sub(f) Click(f, "UpdateButton")
            menu.Button("バージョン@1情報").PerformClick()
            Assert.Equal({"バージョン情報を更新します。アップデート後、ソフトウェアを再起動します。"}, menu.Dialogs.Messages)
            Assert.Equal("1.2.0", MenuSession.Scalar("SELECT update_ver FROM T070VerInf WHERE ver_kbn = '06'"))
            Assert.True(menu.Form.IsDisposed)
            ' The updater runs as its own process, so its log is polled for up to about 10
            ' seconds.
            For i As Integer = 1 To 100
                If File.Exists(log) Then Exit For
                Threading.Thread.Sleep(100)
            Next
            ' The updater is expected to get RELOAD as its last argument.
            Assert.EndsWith(" RELOAD", File.ReadAllText(log).Trim())
        End Using
    End Sub

    <Fact>
    Public Sub SystemInformationIsSentToTheCenterAndTheTemporaryFileDeleted()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "center-" & Guid.NewGuid().ToString("N"))
        Using menu As New MenuSession
            Dim center As HttpListener = StartCenter("1.0.0", folder)
            Try
                menu.Button("システム@1情報出力").PerformClick()
            Finally
                center.Close()
            End Try
            Dim sent As String = Directory.GetFiles(folder).Single()
            Assert.Contains("ComMemberID=M00000001", File.ReadAllText(sent))
            Assert.Equal({"システム情報を出力しました。" & vbCrLf & "ファイル名：" & Path.GetFileName(sent) & vbCrLf & "センターへ送信します。よろしいですか？",
                          "システム情報ファイル送信が完了しました。"}, menu.Dialogs.Messages)
            ' The temporary file is gone once sent, and a copy stays in the SysInfo folder.
            Assert.False(File.Exists(menu.Form.FilePath))
            Assert.True(File.Exists(Path.Combine(Application.StartupPath, "SysInfo", Path.GetFileName(sent))))
        End Using
    End Sub

    <Fact>
    Public Sub SystemInformationTheCenterCannotStoreShowsItsErrorAndNoCompletion()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "center-" & Guid.NewGuid().ToString("N"))
        Using menu As New MenuSession
            Dim center As HttpListener = StartCenter("1.0.0", folder)
            Directory.Delete(folder)
            File.WriteAllText(folder, "")
            Try
                menu.Button("システム@1情報出力").PerformClick()
            Finally
                center.Close()
                File.Delete(folder)
            End Try
            Assert.Equal(2, menu.Dialogs.Messages.Count)
            Assert.Equal("受信したファイルを保存できませんでした。", menu.Dialogs.Messages(1))
            Assert.False(File.Exists(menu.Form.FilePath))
        End Using
    End Sub

    <Fact>
    Public Sub SystemInformationInTheOtherEnvironmentOnlyNamesTheFile()
        ' With env_kbn '1', the only message names the file: nothing is sent, and the file is
        ' still removed.
        Using menu As New MenuSession("UPDATE T070MemberDic SET env_kbn = '1' WHERE com_member_id = 'M00000001'")
            menu.Button("システム@1情報出力").PerformClick()
            Assert.Equal({"システム情報を出力しました。" & vbCrLf & "ファイル名：" & Path.GetFileName(menu.Form.FilePath)}, menu.Dialogs.Messages)
            Assert.False(File.Exists(menu.Form.FilePath))
        End Using
    End Sub

End Class
