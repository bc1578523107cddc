Imports jp.pelrora.LabelPrintClient.K01P02V01
Imports jp.pelrora.LabelPrintClient.Z01I01V01.Configuration

''' <summary>
''' Tests of how the start menu lays out and fills its panels and menus, reacts to a chosen user,
''' enters and leaves a submenu, dispatches actions, and reads the group rows.
''' </summary>
Public Class StartMenuTests

    <Fact>
    Public Sub StartShowsMemberGroupUsersButtonsAndMenus()
        ' The extra settings row adds a button 利用不可 to grp3, which the test expects disabled.
        Using menu As New MenuSession("INSERT INTO T070MenuSetting VALUES ('TOP',0,'0','','grp3',3,'利用不可','','False','Delete','M','','','','','Web')")
            Assert.Equal("M00000001", menu.Form.lblMemberNM.Text)
            Assert.Equal("本社出荷グループ", menu.Form.lblGroupNM.Text)
            Assert.True(menu.Form.lblGroupNM.Visible)
            Dim users As DataTable = menu.Form.cmbUser.DataSource
            Assert.Equal({"", "U001", "U002", "U003"}, users.Rows.Cast(Of DataRow).Select(Function(r) r("login_user_id").ToString()))
            Assert.Equal("", menu.Form.cmbUser.Text)
            Assert.Equal(4, menu.Form.grp1.Controls.Count)
            ' Buttons are 113 px apart from x = 3, so the second is at 3 + 113 = 116.
            Assert.Equal(New Point(116, 3), menu.Button("設定メニュー").Location)
            ' 終了 sits 27 px after the fourth slot: x = 3 + 3 × 113 + 27 = 369, at y 3, 80 by 47.
            Assert.Equal(New Rectangle(3 + 3 * 113 + 27, 3, 80, 47), menu.Button("終了").Bounds)
            Assert.False(menu.Button("利用不可").Enabled)
            Assert.NotNull(menu.Button("送り状発行").Image)
            Dim quit As ToolStripMenuItem = menu.MenuItems(menu.Form.ファイルToolStripMenuItem).Cast(Of ToolStripMenuItem).First(Function(i) i.Text = "終了")
            Assert.Equal(Keys.Control Or Keys.Q, quit.ShortcutKeys)
            ' The drop-down item counts expected for the file, edit, view and help menus.
            Assert.Equal({2, 3, 2, 2}, {menu.Form.ファイルToolStripMenuItem, menu.Form.編集ToolStripMenuItem, menu.Form.表示ToolStripMenuItem, menu.Form.ヘルプToolStripMenuItem}.Select(Function(m) m.DropDownItems.Count))
        End Using
    End Sub

    <Fact>
    Public Sub StartWithoutAnyMemberRowFails()
        ' No MenuSession is used because the failure surfaces on Show. It reaches
        ' Application.ThreadException, which the handler records.
        MenuSession.ResetDatabase()
        MenuSession.Execute("DELETE FROM T070MemberDic")
        Dim thrown As Exception = Nothing
        Dim handler As Threading.ThreadExceptionEventHandler = Sub(s, e) thrown = e.Exception
        AddHandler Application.ThreadException, handler
        Try
            Using form As New Frm420107K01P02V01
                form.Show()
            End Using
        Finally
            RemoveHandler Application.ThreadException, handler
        End Try
        ' If nothing was thrown, thrown stays Nothing and this line fails.
        Assert.Equal("会員台帳マスタがありません。", thrown.Message)
    End Sub

    <Fact>
    Public Sub ChoosingAUserSetsItAndShowsLinkedFeaturesOnly()
        ' With the linkage rows removed, the test expects 出荷先発行 hidden and R-PS連携 shown, both as a
        ' button and as an edit menu item.
        Using menu As New MenuSession("DELETE FROM T070MemberHndlngPlcLnkageDic")
            menu.ChooseUser("U002")
            Assert.Equal("U002", SystemContext.LoginUserID)
            Assert.Equal("佐藤 花子", SystemContext.LoginUserNM)
            Assert.False(menu.Button("出荷先発行").Visible)
            Assert.True(menu.Button("R-PS連携").Visible)
            Dim edit = menu.MenuItems(menu.Form.編集ToolStripMenuItem)
            Assert.False(edit.First(Function(i) i.Text = "出荷先発行").Visible)
            Assert.True(edit.First(Function(i) i.Text = "R-PS連携").Available)
        End Using
    End Sub

    <Fact>
    Public Sub SubMenuAndBackLeaveTheSameButtonsAndMenus()
        Using menu As New MenuSession
            ' Snapshot of each button's panel, name and location, to compare after 戻る.
            Dim atStart = menu.Buttons().Select(Function(b) b.Parent.Name & b.Name & b.Location.ToString()).ToList()
            menu.Button("設定メニュー").PerformClick()
            Assert.Equal(" ＞ 設定メニュー", menu.Form.lblMenuText.Text)
            Assert.Equal({"送り状発行@1(モード1)", "ユーザー@1再読込"}, menu.Form.grp2.Controls.Cast(Of Button).Select(Function(b) b.Name))
            ' While the submenu is open, the edit and view menus are disabled.
            Assert.False(menu.Form.編集ToolStripMenuItem.Enabled)
            Assert.False(menu.Form.表示ToolStripMenuItem.Enabled)
            menu.Button("戻る").PerformClick()
            Assert.Equal("", menu.Form.lblMenuText.Text)
            Assert.Equal(atStart, menu.Buttons().Select(Function(b) b.Parent.Name & b.Name & b.Location.ToString()).ToList())
            Assert.Equal({2, 3, 2, 2}, {menu.Form.ファイルToolStripMenuItem, menu.Form.編集ToolStripMenuItem, menu.Form.表示ToolStripMenuItem, menu.Form.ヘルプToolStripMenuItem}.Select(Function(m) m.DropDownItems.Count))
            Assert.True(menu.Form.編集ToolStripMenuItem.Enabled)
            Assert.True(menu.MenuItems(menu.Form.表示ToolStripMenuItem).All(Function(i) i.Enabled))
        End Using
    End Sub

    <Fact>
    Public Sub ActionsNeedAUserAndAKnownMethod()
        ' The row names a method, NoSuchMethod. The first click has no user and gets the user
        ' prompt; after U001 is chosen, the unknown method gets the settings error.
        Using menu As New MenuSession("INSERT INTO T070MenuSetting VALUES ('TOP',0,'0','','grp3',2,'未登録@1処理','','True','処理','M','','','','','NoSuchMethod')")
            menu.Button("ユーザー@1再読込").PerformClick()
            menu.ChooseUser("U001")
            menu.Button("未登録@1処理").PerformClick()
            Assert.Equal({"ユーザーを選択してください。", "例外が発生しました。起動用設定値を確認してください。"}, menu.Dialogs.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub LoginGroupDataHasEveryGroupRow()
        MenuSession.ResetDatabase()
        MenuSession.Execute("INSERT INTO T070GrpLinMst VALUES ('G02', '支店グループ')")
        ' The table is passed in and filled; the test expects every group row, including the one
        ' just added.
        Dim dt As DataTable = New Svc420107K01P02V01().GetLoginGroupData(New DataTable)
        Assert.Equal({"G01", "G02"}, dt.Rows.Cast(Of DataRow).Select(Function(r) r("login_group_id").ToString()))
    End Sub

End Class
