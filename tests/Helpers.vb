Imports System.IO
Imports System.Reflection
Imports Byd.Connection
Imports jp.pelrora.LabelPrintClient.K01P02V01
Imports jp.pelrora.LabelPrintClient.Z01I01V01.Configuration

''' <summary>Answers the modal windows a test opens: message boxes by the queued answers (OK by default).</summary>
Public Class DialogDriver
    Implements IDisposable

    ''' <summary>
    ''' A Windows Forms timer ticks on the UI thread every 50 ms. A modal window pumps messages, so
    ''' the ticks go on while ShowDialog blocks the test.
    ''' </summary>
    Private WithEvents _timer As New Timer With {.Interval = 50}
    ''' <summary>
    ''' A form stays in OpenForms until it closes, so this set ensures each window is answered at
    ''' most once.
    ''' </summary>
    Private ReadOnly _handled As New HashSet(Of Form)
    ''' <summary>
    ''' The texts of the message boxes, in the order they were answered.
    ''' </summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>
    ''' One answer is taken per message box; when the queue is empty, the answer is OK.
    ''' </summary>
    Public ReadOnly Answers As New Queue(Of DialogResult)
    ''' <summary>Called for every other modal window once shown; it should close it.</summary>
    Public OnForm As Action(Of Form)

    Public Sub New()
        ' The timer runs from construction. MenuSession creates the driver as a field before it
        ' opens the form.
        _timer.Start()
    End Sub

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs) Handles _timer.Tick
        ' The list is copied because answering closes forms and changes OpenForms during the loop.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Visible OrElse Not f.Modal OrElse _handled.Contains(f) Then Continue For
            ' The message box is recognised by its type name, and its text is read from the
            ' non-public field msgbox_text. This depends on that runtime's internals.
            If f.GetType().Name = "MessageBoxForm" Then
                _handled.Add(f)
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                ' Setting DialogResult on a modal form closes it.
                f.DialogResult = If(Answers.Count > 0, Answers.Dequeue(), DialogResult.OK)
            ElseIf OnForm IsNot Nothing AndAlso Not TypeOf f Is jp.pelrora.LabelPrintClient.Z01I01V01.WaitingForm Then
                _handled.Add(f)
                ' Mono fires no tick while one runs: the window is answered outside it, so that
                ' message boxes it opens are answered too.
                f.BeginInvoke(OnForm, f)
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _timer.Dispose()
    End Sub

End Class

''' <summary>The start menu as the program opens it, on a fresh copy of the shipped database.</summary>
Public Class MenuSession
    Implements IDisposable

    Public ReadOnly Form As Frm420107K01P02V01
    Public ReadOnly Dialogs As New DialogDriver

    Public Sub New(Optional ByVal prepare As String = Nothing)
        ' The prepare SQL runs after the reset and before the form is built, so the form loads
        ' those rows. DoEvents lets Load and the first layout run.
        ResetDatabase()
        If prepare IsNot Nothing Then Execute(prepare)
        Form = New Frm420107K01P02V01
        Form.Show()
        Application.DoEvents()
    End Sub

    Public Shared Sub ResetDatabase()
        SystemContext.Initialize()
        ' Connections are closed before the database file is deleted and rebuilt from the shipped
        ' script.
        DataAccess.CloseAll()
        File.Delete(SystemContext.SysInfo.DataSource)
        Execute(File.ReadAllText(Path.Combine(Application.StartupPath, "Database", "LabelPrintClient.sql")))
        ' This resets the context values that tests change.
        SystemContext.ComMemberID = "M00000001"
        SystemContext.LoginUserID = String.Empty
        SystemContext.SysInfo.DataLessFlg = "0"
    End Sub

    Public Shared Sub Execute(ByVal sql As String)
        Using query As PreparedQuery = DataAccess.GetInstance.CreatePreparedQuery(sql)
            query.ExecuteNoQuery()
        End Using
    End Sub

    Public Shared Function Scalar(ByVal sql As String) As String
        Dim dt As New DataTable
        Using query As PreparedQuery = DataAccess.GetInstance.CreatePreparedQuery(sql)
            query.Fill(dt)
        End Using
        ' Reads the first column of the first row; an empty result fails.
        Return DBHelper.GetString(dt.Rows(0)(0))
    End Function

    Public Sub ChooseUser(ByVal id As String)
        Form.cmbUser.SelectedValue = id
        ' DoEvents lets the selection handlers run before the caller asserts.
        Application.DoEvents()
    End Sub

    ''' <summary>The button of that name in the three panels.</summary>
    Public Function Button(ByVal name As String) As Button
        ' First fails when no button has that name.
        Return Buttons().First(Function(b) b.Name = name)
    End Function

    Public Function Buttons() As List(Of Button)
        ' The panels are read in the order grp1, grp2, grp3. The cast fails if a panel holds
        ' anything but buttons.
        Return Form.grp1.Controls.Cast(Of Button).Concat(Form.grp2.Controls.Cast(Of Button)).Concat(Form.grp3.Controls.Cast(Of Button)).ToList()
    End Function

    Public Function MenuItems(ByVal menu As ToolStripMenuItem) As List(Of ToolStripItem)
        Return menu.DropDownItems.Cast(Of ToolStripItem).ToList()
    End Function

    ''' <summary>What xdg-open was asked to open since the last call (BROWSER is pointed at a recorder).</summary>
    Public Shared Function Opened(ByVal count As Integer) As List(Of String)
        Dim log As String = Path.Combine(Application.StartupPath, "opened.txt")
        ' The recorder is installed once per process. It appends its first argument to opened.txt.
        If Environment.GetEnvironmentVariable("BROWSER") Is Nothing Then
            Dim recorder As String = Path.Combine(Application.StartupPath, "browser.sh")
            File.WriteAllText(recorder, "#!/bin/sh" & vbLf & "echo ""$1"" >> """ & log & """" & vbLf)
            Shell("chmod +x """ & recorder & """", AppWinStyle.Hide, True)
            Environment.SetEnvironmentVariable("BROWSER", recorder)
        End If
        Dim lines As New List(Of String)
        ' Polls up to 50 times, 100 ms apart, until count lines are there. After the wait it
        ' returns what it has, even if there are fewer. Deleting the log makes each call see only
        ' new openings, and Opened(0) simply clears the log.
        For i As Integer = 1 To 50
            If File.Exists(log) Then lines = File.ReadAllLines(log).ToList()
            If lines.Count >= count Then Exit For
            Threading.Thread.Sleep(100)
        Next
        File.Delete(log)
        Return lines
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Dialogs.Dispose()
        Form.Dispose()
    End Sub

End Class
