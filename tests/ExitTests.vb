Imports System.IO
Imports System.Reflection

''' <summary>
''' Tests of what happens when the start menu ends: 終了 backs up and prunes the delivery history, the
''' data-less exit asks its questions and waits for a receive, and two links open their pages.
''' </summary>
Public Class ExitTests

    ''' <summary>A delivery row in the four tables; a date is "old" (before the 30 days kept), "new" or Nothing.</summary>
    Private Shared Function History(ByVal kanri As String, ByVal member As String, ByVal user As String, ByVal saki As String, ByVal renkei As String, ByVal yubin As String,
                                    ByVal okuri As String, ByVal yoyaku As String, ByVal khikiuke As String, ByVal jushin As String, ByVal soshin As String) As String
        ' Nothing becomes the SQL literal NULL; any other value is wrapped in single quotes as
        ' given.
        Dim value As Func(Of String, String) = Function(v) If(v Is Nothing, "NULL", "'" & v & "'")
        ' "old" becomes 31 days before now and any other non-Nothing value 29 days before now,
        ' both in SQLite local time. The two values sit either side of the 30 kept days.
        Dim day As Func(Of String, String) = Function(d) If(d Is Nothing, "NULL", "datetime('now', 'localtime', '" & If(d = "old", "-31", "-29") & " days')")
        ' Tables 2, 3 and BDw all start with the same three columns: member, group G01 and
        ' management number.
        Dim key As String = "'" & member & "', 'G01', '" & kanri & "'"
        ' Each call yields four INSERTs in one string, so one row exists per table for each
        ' number. The values are positional, so their order must follow the columns of each table.
        Return "INSERT INTO T070DpcPlnTrxHer_1 VALUES ('" & member & "', 'G01', '" & user & "', '" & kanri & "', " & value(saki) & ", " & value(renkei) & ", '" & yubin & "');" &
               "INSERT INTO T070DpcPlnTrxHer_2 VALUES (" & key & ", '');" &
               "INSERT INTO T070DpcPlnTrxHer_3 VALUES (" & key & ", " & day(okuri) & ", " & day(yoyaku) & ", " & day(khikiuke) & ", " & day(jushin) & ", " & day(soshin) & ");" &
               "INSERT INTO T070DpcPlnTrxBDw VALUES (" & key & ", 1, '');"
    End Function

    Private Shared Function Remaining(ByVal table As String) As String()
        Dim dt As New DataTable
        ' The numbers are read sorted, so they can be compared with an ordered expected array.
        Using query As Byd.Connection.PreparedQuery = Byd.Connection.DataAccess.GetInstance.CreatePreparedQuery("SELECT kanri_no FROM " & table & " ORDER BY kanri_no")
            query.Fill(dt)
        End Using
        Return dt.Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString()).ToArray()
    End Function

    <Fact>
    Public Sub ExitBacksUpThenDeletesTheHistoryPastTheKeptDaysOfEachListedUser()
        Dim rows As New Text.StringBuilder("DELETE FROM T070DpcPlnTrxHer_1; DELETE FROM T070DpcPlnTrxHer_2; DELETE FROM T070DpcPlnTrxHer_3; DELETE FROM T070DpcPlnTrxBDw;")
        ' U001 has the fixed fare option.
        rows.Append(History("A01", "M00000001", "U001", Nothing, "0", "1", "old", "old", Nothing, Nothing, Nothing))
        rows.Append(History("A02", "M00000001", "U001", Nothing, "0", "1", "new", "old", Nothing, Nothing, Nothing))
        rows.Append(History("A03", "M00000001", "U001", "M00000009", "0", "1", "old", "old", Nothing, Nothing, Nothing))
        rows.Append(History("A04", "M00000001", "U001", "M00000009", "0", "1", Nothing, Nothing, Nothing, "old", Nothing))
        rows.Append(History("A05", "M00000001", "U001", Nothing, "1", "1", Nothing, Nothing, Nothing, Nothing, "old"))
        rows.Append(History("A06", "M00000001", "U001", Nothing, "2", "1", Nothing, Nothing, Nothing, Nothing, "new"))
        rows.Append(History("A07", "M00000001", "U001", Nothing, "0", "0", "old", "old", Nothing, Nothing, Nothing))
        rows.Append(History("A08", "M00000001", "U001", "M00000001", Nothing, "0", "old", "old", "old", Nothing, Nothing))
        rows.Append(History("A09", "M00000001", "U001", Nothing, "0", "1", "old", Nothing, Nothing, Nothing, Nothing))
        rows.Append(History("A10", "M00000001", "U001", Nothing, "1", "1", "old", "old", Nothing, Nothing, "new"))
        ' U002 has no fare option: 25 rows, two lists of numbers.
        For i As Integer = 1 To 25
            rows.Append(History("B" & i.ToString("00"), "M00000001", "U002", Nothing, "0", "0", "old", "old", Nothing, Nothing, Nothing))
        Next
        ' C01 has the same values as A01 but belongs to member M00000002, and the test expects it
        ' to be kept.
        rows.Append(History("C01", "M00000002", "U001", Nothing, "0", "1", "old", "old", Nothing, Nothing, Nothing))
        ' D01 has the same values as A01 but belongs to user U003, and the test expects it to be
        ' deleted.
        rows.Append(History("D01", "M00000001", "U003", Nothing, "0", "1", "old", "old", Nothing, Nothing, Nothing))
        Dim backup As String = Path.Combine(Application.StartupPath, "Backup")
        ' The backup folder is emptied first so that the Single check further down sees only the
        ' copy this exit made.
        If Directory.Exists(backup) Then Directory.Delete(backup, True)
        Dim temp As String = Path.Combine(Application.StartupPath, "tempG01_U009")
        ' This folder is created only so the test can check that the exit removes it.
        Directory.CreateDirectory(temp)

        Using menu As New MenuSession(rows.ToString())
            ' No answer is queued, so the driver answers the backup question with OK.
            menu.Button("終了").PerformClick()
            Assert.Equal({"バックアップを実行します。よろしいですか？"}, menu.Dialogs.Messages)
            Assert.True(menu.Form.IsDisposed)
        End Using
        ' All 25 B rows, A01, A04, A05, A08 and D01 are expected gone, and the same numbers remain
        ' in each table.
        Dim kept As String() = {"A02", "A03", "A06", "A07", "A09", "A10", "C01"}
        Assert.Equal(kept, Remaining("T070DpcPlnTrxHer_1"))
        Assert.Equal(kept, Remaining("T070DpcPlnTrxBDw"))
        Assert.Equal(kept, Remaining("T070DpcPlnTrxHer_3"))
        ' Single fails when the exit made no copy or more than one.
        Dim copy As String = Directory.GetFiles(backup).Single()
        Assert.Matches("LabelPrintClient_END_\d{14}\.db$", copy)
        Assert.False(Directory.Exists(temp))
    End Sub

    <Fact>
    Public Sub DataLessExitWaitsForAReceiveAsksOnceAndNoKeepsTheMenu()
        Using menu As New MenuSession
            ' The flag is set after the menu opened, so only the closing reads it.
            jp.pelrora.LabelPrintClient.Z01I01V01.Configuration.SystemContext.SysInfo.DataLessFlg = "1"
            menu.Dialogs.Answers.Enqueue(DialogResult.No)
            ' Answering No to the data-less question keeps the form open and deletes nothing: the
            ' shipped database's two rows remain.
            CType(menu.Form, Form).Close()
            Assert.False(menu.Form.IsDisposed)
            Assert.Equal(2, Remaining("T070DpcPlnTrxHer_1").Length)
            menu.Dialogs.Answers.Enqueue(DialogResult.Cancel)
            menu.Dialogs.Answers.Enqueue(DialogResult.Yes)
            ' The receive runs on its own thread for 1.5 seconds. The 100 ms pause before the
            ' click lets it start first, so 終了 must wait at least about 1300 ms.
            Dim receive As New Threading.Thread(Sub() jp.pelrora.LabelPrintClient.Z01I01V01.SubKanshiMsgForm.Execute(Sub() Threading.Thread.Sleep(1500)))
            receive.Start()
            Threading.Thread.Sleep(100)
            Dim clock As Stopwatch = Stopwatch.StartNew()
            menu.Button("終了").PerformClick()
            Assert.True(clock.ElapsedMilliseconds >= 1300, "終了 waits while a shipping-destination receive runs")
            ' The queued answers are used in order: No for the first data-less question, Cancel
            ' for the backup question and Yes for the second data-less question.
            Assert.Equal({"明細のない配達予定データを削除して終了します。よろしいですか？", "バックアップを実行します。よろしいですか？", "明細のない配達予定データを削除して終了します。よろしいですか？"}, menu.Dialogs.Messages)
            Assert.True(menu.Form.IsDisposed)
        End Using
        ' After Yes, every delivery table and T070CliMst is empty, while the user table keeps its
        ' three rows.
        For Each table As String In {"T070DpcPlnTrxHer_1", "T070DpcPlnTrxHer_2", "T070DpcPlnTrxHer_3", "T070DpcPlnTrxBDw", "T070CliMst"}
            Assert.Equal("0", MenuSession.Scalar("SELECT COUNT(*) FROM " & table))
        Next
        Assert.Equal("3", MenuSession.Scalar("SELECT COUNT(*) FROM T070UsrLinMst"))
    End Sub

    <Fact>
    Public Sub LinksOpenTheUserPageAndTheTermsWithAHandCursor()
        Using menu As New MenuSession
            ' This call sets up the recorder and clears anything logged before.
            MenuSession.Opened(0)
            ' The protected On* methods are called through reflection, as if the mouse acted on
            ' the label.
            Dim raise As Action(Of Control, String, EventArgs) = Sub(c, name, e) GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {e})
            raise(menu.Form.lblUserPage, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 1, 1, 0))
            Assert.Equal(Cursors.Hand, menu.Form.Cursor)
            raise(menu.Form.lblUserPage, "OnMouseLeave", EventArgs.Empty)
            Assert.Equal(Cursors.Default, menu.Form.Cursor)
            raise(menu.Form.lblUserPage, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
            Assert.Equal({"http://localhost:18080/userpage"}, MenuSession.Opened(1))
            raise(menu.Form.lblRiyoKiyakuPage, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
            Assert.Equal({"http://localhost:18080/terms"}, MenuSession.Opened(1))
        End Using
    End Sub

End Class
