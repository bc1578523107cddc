Imports System.IO
Imports System.Text

Public Class WebTests

    ''' <summary>
    ''' Reads the page the button writes, decoding it as UTF-16 (Encoding.Unicode), under the
    ''' startup folder in the tempG01_U001 subfolder.
    ''' </summary>
    Private Shared Function Page() As String
        Return File.ReadAllText(Path.Combine(Application.StartupPath, "tempG01_U001", "WebPage.html"), Encoding.Unicode)
    End Function

    <Fact>
    Public Sub WebWritesThePrefilledPageOfTheUsersCustomerAndOpensIt()
        Using menu As New MenuSession
            MenuSession.Opened(0)
            menu.ChooseUser("U001")
            menu.Button("WEB顧客@1登録").PerformClick()
            Assert.Equal({Path.Combine(Application.StartupPath, "tempG01_U001", "WebPage.html")}, MenuSession.Opened(1))
            ' Text too long for one field carries on in the next field. The 50-character customer
            ' name fills NaeCch and DepNme with 25 characters each, and the rest goes to
            ' CtPNaeCch. The address tail overflows the same way, and the postal code 100-0001 is
            ' split 3/4.
            Dim expected As String() = {
                "NaeCch"" value=""株式会社ラベル印字サービス東日本物流センター第一営""",
                "DepNme"" value=""業部配送管理課出荷担当チーム課長代理山田太郎様宛（""",
                "CtPNaeCch"" value=""直通）""",
                "NaeKan"" value=""ｶﾌﾞｼｷｶﾞｲｼｬﾗﾍﾞﾙｲﾝｼﾞｻｰﾋﾞｽﾋｶ""",
                "TelNumOutCtyOfcNum"" value=""03""", "TelNumLclOfcNum"" value=""1234""", "NumOfcNum"" value=""5678""",
                "extLin"" value=""123""", "MalAdr"" value=""info@example.jp""", "malAdrRepIpt"" value=""info@example.jp""",
                "PslNumHorD03"" value=""100""", "PslNumLorD04"" value=""0001""",
                "AdrAllPfc"" value=""13""", "AdrAllPfcNM"" value=""東京都""",
                "CtyDivTwnVlg"" value=""千代田区千代田１－１""", "LclAdr"" value=""－１ラベル印字ビルデ""",
                "ChoumeBanchiGo"" value=""ィング東館５階受付センター内物流部出荷管理課（北側""", "BldNamRomNum"" value=""通用口）""",
                "DivNM"" value=""法人""", "MalAdrDiv"" value=""0"""}
            Dim text As String = Page()
            For Each field As String In expected
                Assert.Contains("name=""" & field, text)
            Next
            ' The whole page must contain no '[' character once it is filled.
            Assert.DoesNotContain("[", text)
        End Using
    End Sub

    <Fact>
    Public Sub PhoneWithoutHyphensIsSplitByItsAreaCode()
        ' Points user U001 at customer K002 before the menu opens.
        Using menu As New MenuSession("UPDATE T070UsrLinMst SET WebSyuka_kokyaku_key_cd = 'K002' WHERE login_user_id = 'U001'")
            menu.ChooseUser("U001")
            menu.Button("WEB顧客@1登録").PerformClick()
            Dim text As String = Page()
            ' The unhyphenated number 0661234567 is split as 06 / 6123 / 4567 by its area code.
            Assert.Contains("TelNumOutCtyOfcNum"" value=""06""", text)
            Assert.Contains("TelNumLclOfcNum"" value=""6123""", text)
            Assert.Contains("NumOfcNum"" value=""4567""", text)
            Assert.Contains("AdrAllPfcNM"" value=""大阪府""", text)
            ' This customer's page carries a full-width underscore in ChoumeBanchiGo.
            Assert.Contains("ChoumeBanchiGo"" value=""＿""", text)
            MenuSession.Opened(1)
        End Using
    End Sub

    <Fact>
    Public Sub UserWithoutKeyCodeGetsTheHomePage()
        Using menu As New MenuSession
            MenuSession.Opened(0)
            menu.ChooseUser("U003")
            menu.Button("WEB顧客@1登録").PerformClick()
            ' U003 has no customer key, so a message is shown first and the home URL is opened
            ' instead of a page.
            Assert.Equal({"顧客が設定されていません。顧客設定ページに移動します。"}, menu.Dialogs.Messages)
            Assert.Equal({"http://localhost:18080/home"}, MenuSession.Opened(1))
        End Using
    End Sub

    <Fact>
    Public Sub AddressWithoutPrefectureWritesNoPage()
        ' Leaves the customer address without a prefecture.
        Using menu As New MenuSession("UPDATE T070CliMst SET kokyaku_adr1 = '千代田区千代田' WHERE kokyaku_key_cd = 'K001'")
            ' Creating the folder first means the Delete cannot fail on a missing folder. Deleting
            ' the file keeps a page left by another test from reaching the assertion below.
            Directory.CreateDirectory(Path.Combine(Application.StartupPath, "tempG01_U001"))
            File.Delete(Path.Combine(Application.StartupPath, "tempG01_U001", "WebPage.html"))
            menu.ChooseUser("U001")
            menu.Button("WEB顧客@1登録").PerformClick()
            Assert.Equal({"住所検索失敗"}, menu.Dialogs.Messages)
            Assert.False(File.Exists(Path.Combine(Application.StartupPath, "tempG01_U001", "WebPage.html")))
        End Using
    End Sub

End Class
