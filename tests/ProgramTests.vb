Public Class ProgramTests

    <Fact>
    Public Sub ProgramChainRunsWithTheMenuHiddenThenUsersAreReloaded()
        Using menu As New MenuSession
            Dim modes As New List(Of String)
            ' Records each screen's mode and whether the menu showed, then clicks 次の画面へ first
            ' (retResult names the program with mode 1) and 終了 second, ending the chain.
            menu.Dialogs.OnForm = Sub(f)
                                      modes.Add(f.Controls.Cast(Of Control).First(Function(c) c.Text.StartsWith("モード")).Text & If(menu.Form.Visible, " menu shown", ""))
                                      f.Controls.OfType(Of Button).First(Function(c) c.Text = If(modes.Count = 1, "次の画面へ", "終了")).PerformClick()
                                  End Sub
            menu.ChooseUser("U002")
            menu.Button("送り状発行").PerformClick()
            ' No " menu shown" suffix means the menu stayed hidden through both screens.
            Assert.Equal({"モード：0", "モード：1"}, modes)
            Assert.True(menu.Form.Visible)
            Dim users As DataTable = menu.Form.cmbUser.DataSource
            Assert.Equal({"", "U001", "U002"}, users.Rows.Cast(Of DataRow).Select(Function(r) r("login_user_id").ToString()))
            Assert.Equal("U002", menu.Form.cmbUser.SelectedValue)
            Assert.Empty(menu.Dialogs.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub ProgramNeedsAUserAndARightClassName()
        Using menu As New MenuSession("INSERT INTO T070MenuSetting VALUES ('TOP',0,'0','','grp3',1,'起動設定@1誤り','','True','Status','E','420107M02P01V01','jp.pelrora.LabelPrintClient.M02P01V01.NoSuchForm','0','','')")
            Dim opened As Integer = 0
            menu.Dialogs.OnForm = Sub(f)
                                      opened += 1
                                      f.Close()
                                  End Sub
            ' With no user chosen, the click gives the first message and opens nothing.
            menu.Button("送り状発行").PerformClick()
            menu.ChooseUser("U001")
            ' The inserted row names the class NoSuchForm, so no form opens and the exception
            ' message follows.
            menu.Button("起動設定@1誤り").PerformClick()
            Assert.Equal(0, opened)
            Assert.Equal({"ユーザーを選択してください。", "例外が発生しました。起動用設定値を確認してください。"}, menu.Dialogs.Messages)
            Assert.True(menu.Form.Visible)

            ' The user list can't be reloaded after the program: the menu comes back with the message.
            menu.Dialogs.OnForm = Sub(f)
                                      ' Renaming the users table makes the reload after the
                                      ' program fail, adding the third message.
                                      MenuSession.Execute("ALTER TABLE T070UsrLinMst RENAME TO T070UsrLinMst_x")
                                      f.Close()
                                  End Sub
            menu.Button("送り状発行").PerformClick()
            Assert.Equal(3, menu.Dialogs.Messages.Count)
            Assert.Equal("例外が発生しました。起動用設定値を確認してください。", menu.Dialogs.Messages.Last())
            Assert.True(menu.Form.Visible)
        End Using
    End Sub

End Class
