' Shows a help dialog with the version of each master table, the software version, the CPU mode
' and the last terms-agreement time, and offers buttons to close it, check for a new version or
' start the updater. Initialize builds the display. initFrgVersion adds one pair of labels per
' version row to pnlVersion. ProcessWithWaitingForm sends FilePath through SoftwareReq while a
' waiting form shows a message. The constructor initializes SystemContext, and that shared state
' supplies SysInfo, the SQL type and the address-exclusion flag to the rest of the form.
Imports jp.pelrora.LabelPrintClient.Z01I01V01.Configuration
Imports jp.pelrora.LabelPrintClient.Z01I01V01.Utility
Imports jp.pelrora.LabelPrintClient.Z02I01V01
Imports jp.pelrora.LabelPrintClient.CenterInterface

Public Class FrmHelp
    Inherits Z01I01V01.Forms.BaseSubForm

#Region "定数"

    Public Const FORM_ID As String = ""
    Public Const FORM_NM As String = "Help"

#End Region

#Region "メンバ変数"
    Public FilePath As String
    Public _EnvKbn As Integer
#End Region

#Region "定数"
    Private Const TITLE As String = "ラベル印字クライアントソフト"
#End Region

    Public Sub New()
        MyBase.New()

        '  この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        If (Not SystemContext.Initialize()) Then
            ' If SystemContext.Initialize fails the constructor simply returns; the designer
            ' components already exist, so the form can still be shown.
            Exit Sub
        End If
    End Sub

    Protected Overrides Sub Initialize()
        ' 画面デザイン上の見た目を設定します。
        lblTitle.Text = TITLE

        initFrgVersion()

        '2011/07/08 ADD 匿名局も更新を可能にする START
        If Not Z01I01V01.Entity.T070MemberDic.GetCurrentComMemberInfo()("env_kbn").ToString = "0" Then
            ' Both update buttons stay enabled only when the current member's env_kbn, read as
            ' text, is exactly "0"; a value such as "1" disables both.
            btnNewVersionConfirm.Enabled = False
            UpdateButton.Enabled = False
        End If
        '2011/07/08 ADD 匿名局も更新を可能にする END

        lblCPUMode.Text = "(32bit)"
        ' The label starts as 32bit and changes only for CPUMode_X64, so any other mode reads as
        ' 32bit.
        If SystemContext.SysInfo.CPUMode = SystemContext.CPUMode.CPUMode_X64 Then
            lblCPUMode.Text = "(64bit)"
        End If

        Dim CheckUpdatePath As String = IO.Path.Combine(My.Application.Info.DirectoryPath, "YPRVERUPNG")
        ' Only the existence of this file in the application directory matters; its content is
        ' never read, and its presence turns the version label red.
        If (IO.File.Exists(CheckUpdatePath) = True) Then
            lblVersion.ForeColor = Color.Red
        End If

        '2011/08/04 ADD 匿名限定局の場合、◆を表示する START
        If (SystemContext.AddressExcludeFlg) Then
            lblAddressExclude.Visible = True
        Else
            lblAddressExclude.Visible = False
        End If
        '2011/08/04 ADD 匿名限定局の場合、◆を表示する END

        '前回バージョンチェック日を取得して、前回バージョンチェック日を表示する
        Dim BeforeVerCheckDate As String = String.Empty
        Dim dtVer As DataTable
        Dim dateDay As String
        Dim dateMonth As String
        Dim dateYear As String
        Dim dateHour As String
        Dim dateMinute As String
        Dim fullDate As String

        ' The "AC" version row supplies before_check_date; a missing table or no rows leave the
        ' string empty.
        dtVer = Z01I01V01.Entity.T070VerInf.GetMasterVer(New String() {"AC"}, "")

        '前回バージョンチェック日が見つかった場合、表示する
        If Not dtVer Is Nothing AndAlso dtVer.Rows.Count > 0 Then
            '前回バージョンチェック日を取得する
            BeforeVerCheckDate = Z01I01V01.Utility.Core.ReplaceNullValueAsString(dtVer.Rows(0)("before_check_date").ToString, String.Empty)

        End If
        ' Only a 14-character value is shown, read by position: characters 0-3 year, 4-5 month,
        ' 6-7 day, 8-9 hour, 10-11 minute, and the last two are ignored. Any other length,
        ' including empty, leaves lblDouiYmd as designed.
        If BeforeVerCheckDate.Length = 14 Then
            '年、月、日、時、分に分割する
            dateYear = BeforeVerCheckDate.Substring(0, 4)
            dateMonth = BeforeVerCheckDate.Substring(4, 2)
            dateDay = BeforeVerCheckDate.Substring(6, 2)
            dateHour = BeforeVerCheckDate.Substring(8, 2)
            dateMinute = BeforeVerCheckDate.Substring(10, 2)
            fullDate = BeforeVerCheckDate
            'ラベル表示項目に格納する
            lblDouiYmd.Text = dateYear + "年" + dateMonth + "月" + dateDay + "日" + _
                              dateHour + ":" + dateMinute + "　利用規約同意済み"

        End If

    End Sub

    ''' <summary>
    ''' Fills pnlVersion and lblVersion from the version master, and from Settings.xml when SQLType
    ''' is 1.
    ''' </summary>
    Sub initFrgVersion()

        Dim wkUpdateVer As String
        Dim wkHash As Hashtable
        Dim intIDX As Integer = 0
        Dim flgUpdateVer As Boolean = False

        wkUpdateVer = String.Empty
        wkHash = New Hashtable

        Dim dtb_verMaster As DataTable '更新VERMaster
        Dim dtw_UpdateVER As New DataTable 'ユーザーVERMaster

        '***************************************************
        'バージョン情報の初期表示
        '***************************************************
        'データグリッドビューの初期設定
        Dim lblTableBuf As Label
        Dim lblVerBuf As Label
        Dim row As DataRow
        intIDX = 0

        dtb_verMaster = Nothing

        'Ver取得
        dtb_verMaster = Z01I01V01.Entity.T070VerInf.GetMasterVer(New String() {"01", "02"}, String.Empty)

        If dtb_verMaster.Rows.Count > 0 Then
            For Each row In dtb_verMaster.Rows()
                '動的コントロールの配置
                'テーブルラベル
                lblTableBuf = New Label
                ' The index suffix gives each dynamic label a unique name in the panel, e.g.
                ' lblTable0 and lblVersion0 for the first row.
                lblTableBuf.Name = "lblTable" & intIDX.ToString
                lblTableBuf.Text = row.Item("table_name_jp").ToString
                lblTableBuf.AutoSize = True
                lblTableBuf.Left = 2
                ' Rows are stacked 30 pixels apart, so the third row (index 2) sits at Top 62.
                ' Table names start at x 2 and versions at x 300, which keeps the versions in one
                ' column.
                lblTableBuf.Top = intIDX * 30 + 2

                'Verラベル
                lblVerBuf = New Label
                lblVerBuf.Name = "lblVersion" & intIDX.ToString
                lblVerBuf.Text = "Ver." & row.Item("update_ver").ToString
                lblVerBuf.AutoSize = True
                lblVerBuf.Left = 300
                lblVerBuf.Top = intIDX * 30 + 2

                'パネルにコントロールを追加
                pnlVersion.Controls.Add(lblTableBuf)
                pnlVersion.Controls.Add(lblVerBuf)

                intIDX = intIDX + 1
            Next
        End If

        'ソフトVERの設定
        dtb_verMaster = Z01I01V01.Entity.T070VerInf.GetMasterVer(New String() {"06"}, String.Empty)
        If dtb_verMaster.Rows.Count > 0 Then
            ' Only the first "06" row is used for the software version.
            lblVersion.Text = "Ver." & dtb_verMaster.Rows(0).Item("update_ver").ToString
        End If

        ' When SQLType is 1, the first ClientVersion element in Settings.xml replaces any version
        ' just taken from the "06" row.
        If SystemContext.SysInfo.SQLType = 1 Then
            Dim objXml As New Xml.XmlDocument
            Dim VersionLoadPath As String

            VersionLoadPath = IO.Path.Combine(My.Application.Info.DirectoryPath, "Configuration\Settings.xml")

            'Xml読込
            objXml.Load(VersionLoadPath)
            Dim VersionList As Xml.XmlNodeList = objXml.GetElementsByTagName("ClientVersion")

            lblVersion.Text = "Ver." & VersionList(0).InnerText.ToString
        End If

    End Sub

#Region "イベント定義"
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub
#End Region

    ''' <summary>
    ''' 待機画面を表示して処理を開始します。
    ''' </summary>
    ''' <param name="argWaitingForm">待機画面を表示するフォームを指定します。</param>
    ''' <returns>
    ''' <c>True</c>:正常終了<br/>
    ''' <c>False</c>:次の画面に遷移しない
    ''' </returns>
    ''' <remarks></remarks>
    Public Overrides Function ProcessWithWaitingForm(ByVal argWaitingForm As Z01I01V01.WaitingForm) As Boolean
        ' Success is judged only by retHash("ReturnCD"). Any exception is caught below, so the
        ' method never throws to the waiting form.
        Try
            Dim strErrorInfo As String
            Dim retHash As New System.Collections.Hashtable
            strErrorInfo = [String].Empty

            '● メッセージセット
            argWaitingForm.SetMessage("ソフトウェア情報送信中．．．")

            Dim serviceRequest As New SoftwareReq()

            Dim blnResult As Boolean = serviceRequest.Request(Me.FilePath, strErrorInfo, retHash)
            ' Any code other than "0000" shows ErrorInfo from the same hashtable and returns
            ' False, so the caller does not move to the next screen.
            If retHash("ReturnCD") <> "0000" Then
                ' NGの場合
                MessageBox.Show(retHash("ErrorInfo").ToString, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            '正常終了
            Return True

        Catch ex As Exception
            '例外エラー
            MessageBox.Show("処理中にシステムエラーが発生しました。" + vbNewLine + ex.Message, "エラー", MessageBoxButtons.OK)
            ' Exceptions are reported with their message and treated like an NG result.
            Return False

        End Try
    End Function

    Private Sub btnNewVersionConfirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewVersionConfirm.Click
        ' The version check itself is left entirely to CenterServiceAction.
        CenterServiceAction.VersionCheck2()
    End Sub

    Private Sub UpdateButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateButton.Click
        ' The information message is shown first, so the user sees it before the updater starts
        ' and this application exits.
        MessageBox.Show(MessageManger.GetMessage("I0742010019", New String() {"バージョン情報"}), "情報", MessageBoxButtons.OK, MessageBoxIcon.Information)

        'SQLiteの場合、Ver.Verin.Verのミスマッチチェックで引っかかるため、
        '予めT070_VerInf.Verのがアップした後のバージョンに更新しておく
        Try
            ' Only with SQLite is the stored version raised ahead of the update; any failure
            ' is swallowed so the updater still starts.
            If Z01I01V01.Configuration.SystemContext.SysInfo.SQLType = Byd.Connection.SqlType.SQLite Then
                ' A failure in this SQLite-only pre-update is swallowed and does not stop the
                ' updater launch below.
                Z01I01V01.Entity.T070VerInf.Upd01UpdateVer()
            End If
        Catch ex As Exception
        End Try

        ' The updater is started from the application directory with the argument "RELOAD", and
        ' the application exits at once without waiting for it.
        System.Diagnostics.Process.Start(IO.Path.Combine(My.Application.Info.DirectoryPath, "420107K01P01V02.EXE"), "RELOAD")
        Application.Exit()
    End Sub
End Class
