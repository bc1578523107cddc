' Start-menu form that builds its buttons and menu items from T070MenuSetting rows and sends each
' click to one of three handlers: ProcessExe opens a form from another executable by reflection,
' ProcessSubMenu moves between menu levels, and DoAction invokes one of this form's public methods
' by name. Selecting a user in cmbUser writes LoginUserID and LoginUserNM into SystemContext,
' which the entity lookups, the HTML page builder and the history cleanup then read. Web turns the
' customer master row into tag values through WebContentsReplacer, writes a page from a template
' into a temp folder per group and user, and opens it. On exit, Close runs the configured backup
' through a WaitingForm and then either clears all delivery-plan data or deletes old history.
' FormClosing removes the temp HTML folders and ends the application.
Imports System.Text
Imports System.IO
Imports jp.pelrora.LabelPrintClient.Z01I01V01.Utility
Imports jp.pelrora.LabelPrintClient.Z01I01V01.Configuration
Imports jp.pelrora.LabelPrintClient.Z01I01V01.Controls
Imports jp.pelrora.LabelPrintClient.CenterInterface
Imports Byd.Connection

''' <summary>
''' WaitingForm calls back into the two ProcessWithWaitingForm overrides: the overload with a switch
''' name handles the compact, backup and wait jobs, and the overload without one sends the system
''' information file named by FilePath.
''' </summary>
Public Class Frm420107K01P02V01
    Inherits Z01I01V01.Forms.BaseSubForm

    Private Const PG_NM As String = "ゆうプリR　スタートメニュー"
    ''' <summary>ボタンパネルのマージン上</summary>
    Private Shared BUTTON_TOP_PADDING As Integer = 3
    ''' <summary>ボタンパネルのマージン左</summary>
    Private Shared BUTTON_PADDING As Integer = 3
    ''' <summary>ボタンの幅（規定）</summary>
    Private Shared BUTTON_WIDTH As Integer = 107
    ''' <summary>ボタンの高さ</summary>
    Private Shared BUTTON_HEIGHT As Integer = 47

    ''' <summary>
    ''' Holds retResult from the last dialog that ProcessExe or dispNextWin opened. dispNextWin
    ''' reads it to decide which screen, if any, to open next.
    ''' </summary>
    Private _retResult As String = ""
    ''' <summary>
    ''' Filled by OutputInfo through SystemContext.OutputSysInfo. The one-argument
    ''' ProcessWithWaitingForm reads it to find the file to send, and OutputInfo deletes the file at
    ''' the end.
    ''' </summary>
    Public FilePath As String
    ''' <summary>
    ''' Filled from env_kbn in InitializeForm. A value of 1 selects the message-only branch in
    ''' OutputInfo, 0 adds reservation-date conditions in DeleteRireki, and the value is passed to
    ''' FrmHelp.
    ''' </summary>
    Public _EnvKbn As Integer

    ''' <summary>
    ''' Starts as "0". dispNextWin replaces it with the part after the first comma of a returned
    ''' command and passes it as the single constructor argument of most chained screens; the value
    ''' stays set for later calls.
    ''' </summary>
    Private m_stateMode As String = "0"

    ''' <summary>
    ''' These three stay empty until GetBackUPSetting finds a backup row. Only exit_backup_kbn "1"
    ''' triggers a backup here, and backupPath is passed to BackUpDatabase.
    ''' </summary>
    Private startup_backup_kbn As String = String.Empty     '起動時バックアップ区分
    Private exit_backup_kbn As String = String.Empty        '終了時バックアップ区分
    Private backupPath As String = String.Empty             'バックアップパス
    ''' <summary>
    ''' Close sets this to True after the Yes answer and the deletion, so FormClosing, which runs
    ''' from MyBase.Close, does not ask the same question a second time.
    ''' </summary>
    Private DataLessDelFlg As Boolean = False               '終了時明細のない配達予定データを削除するか確認時にNoの場合、二つのメッセージは表示しない

    Private resourceCulture As Global.System.Globalization.CultureInfo
    ''' <summary>
    ''' Created on first use by the ResourceManager property and reused after that. It supplies the
    ''' button and menu icons.
    ''' </summary>
    Private resourceMan As Global.System.Resources.ResourceManager

    ''' <summary>
    ''' When SystemContext.Initialize returns False the constructor only returns early; the form
    ''' object is still created.
    ''' </summary>
    Sub New()
        ' このメソッドは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化処理を追加します。

        ' システム初期化
        If Not Z01I01V01.Configuration.SystemContext.Initialize() Then
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Sets the window caption from PG_NM after the base initialization has run.
    ''' </summary>
    Protected Overrides Sub Initialize()
        MyBase.Initialize()
        Me.Text = PG_NM
    End Sub

    ''' <summary>
    ''' Order matters here: the user table gets its blank first row before it is bound, env_kbn is
    ''' resolved (or an exception is thrown) before the labels are filled, and the level "0" buttons
    ''' and menu items are built last.
    ''' </summary>
    Protected Overrides Sub InitializeForm()

        MyBase.InitializeForm()

        'グループ
        If Z01I01V01.Configuration.SystemContext.LoginGroupID.Trim.Equals(String.Empty) Then
            lblGroup.Visible = False
            lblGroupNM.Visible = False
        Else
            lblGroup.Visible = True
            lblGroupNM.Visible = True
        End If

        Dim NDataRow As DataRow
        Dim dt As DataTable = Z01I01V01.Entity.T070UsrLinMst.GetUserLinMstData()
        ' The blank row at index 0 lets the combo start with no user. ProcessExe, DoAction and Web
        ' check cmbUser.Text for "" and refuse most actions until a real user is chosen.
        NDataRow = dt.NewRow()
        NDataRow("login_user_id") = ""
        NDataRow("login_user_name") = ""
        dt.Rows.InsertAt(NDataRow, 0)
        ' 蛍光灯警告対応
        Dim DataRow As DataRow = Z01I01V01.Entity.T070MemberDic.GetCurrentComMemberInfo()
        ' _EnvKbn comes from the current member row or, if that is missing, from the previous one.
        ' With neither row the exception ends form initialization. Integer.Parse throws if env_kbn
        ' is not numeric.
        _EnvKbn = 0
        If Not DataRow Is Nothing Then
            _EnvKbn = Integer.Parse(DataRow.Item("env_kbn").ToString())
        Else
            DataRow = Z01I01V01.Entity.T070MemberDic.GetCurrentComMemberInfoPrev()
            If Not DataRow Is Nothing Then
                _EnvKbn = Integer.Parse(DataRow.Item("env_kbn").ToString())
            Else
                Throw New Exception("会員台帳マスタがありません。")
            End If
        End If
        ' DisplayMember and ValueMember are set before DataSource, so the binding shows names and
        ' SelectedValue returns login_user_id. cmbUser_SelectedIndexChanged copies the selection
        ' into SystemContext.
        cmbUser.DisplayMember = "login_user_name"
        cmbUser.ValueMember = "login_user_id"
        cmbUser.DataSource = dt

        lblMemberNM.Text = Z01I01V01.Configuration.SystemContext.ComMemberID
        lblGroupCD.Text = Z01I01V01.Configuration.SystemContext.LoginGroupID
        lblGroupNM.Text = Z01I01V01.Configuration.SystemContext.LoginGroupNM

        ' The two labels are styled as links: the mouse handlers switch the cursor to a hand and
        ' back, and a left click opens a URL read from T070SigStgMst.
        lblUserPage.Font = New Font(lblUserPage.Font, FontStyle.Underline)
        lblUserPage.ForeColor = Color.Blue
        AddHandler lblUserPage.MouseMove, AddressOf lblUserPage_MouseMove
        AddHandler lblUserPage.MouseClick, AddressOf lblUserPage_MouseDown
        AddHandler lblUserPage.MouseLeave, AddressOf lblUserPage_MouseLeave

        lblRiyoKiyakuPage.Font = New Font(lblRiyoKiyakuPage.Font, FontStyle.Underline)
        lblRiyoKiyakuPage.ForeColor = Color.Blue
        AddHandler lblRiyoKiyakuPage.MouseMove, AddressOf lblRiyoKiyakuPage_MouseMove
        AddHandler lblRiyoKiyakuPage.MouseClick, AddressOf lblRiyoKiyakuPage_MouseDown
        AddHandler lblRiyoKiyakuPage.MouseLeave, AddressOf lblRiyoKiyakuPage_MouseLeave

        'ボタン描画
        InitializeButtons()

    End Sub

    ''' <summary>
    ''' Builds the top level "0". The empty menu_id is also what lets the menu-strip rows be added,
    ''' because the two-argument overload skips those rows for any non-empty menu_id.
    ''' </summary>
    Protected Overridable Sub InitializeButtons()

        Me.InitializeButtons("0", String.Empty)

    End Sub

#Region "ファンクションボタン系機能"

    ''' <summary>
    ''' Exit sequence: wait for SubKanshiMsgForm to finish, load the backup settings, back up if
    ''' configured, then clean up data. The form stays open only when the data-less deletion prompt
    ''' is answered No.
    ''' </summary>
    Public Sub Close()

        ' While SubKanshiMsgForm is still running, the WaitingForm with switch
        ' "SubKanshiMsgForm_ExecuteExists" polls once a second until it stops. The dialog result
        ' is not used.
        If Z01I01V01.SubKanshiMsgForm.ExecuteExists Then
            Dim WtForm As New Z01I01V01.WaitingForm(Me, "SubKanshiMsgForm_ExecuteExists")
            If WtForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                '後続処理無し
            End If

        End If

        'バックアップ設定取得
        Call GetBackUPSetting()

        'バックアップ（終了時）
        Call BackUPExit()

        ' When DataLessFlg is "1", Yes deletes the five tables through DeleteDataLess and No
        ' returns without closing. In every other case only the history older than the usage-day
        ' limit is removed.
        If Z01I01V01.Configuration.SystemContext.SysInfo.DataLessFlg = "1" Then
            DataLessDelFlg = False
            '明細のない配達予定データ削除
            Dim result As DialogResult

            result = MessageBox.Show(Z01I01V01.Utility.MessageManger.GetMessage("I0742010053"), _
                                     "情報", _
                                     MessageBoxButtons.YesNo, _
                                     MessageBoxIcon.Information)
            If result = DialogResult.Yes Then
                '終了時明細のない配達予定データ削除
                Call DeleteDataLess()
                DataLessDelFlg = True
            Else
                Exit Sub
            End If
        Else
            '利用日数管理：利用日数より前の操作履歴データを削除
            Call DeleteRireki()
        End If

        ' MyBase.Close raises FormClosing. Because DataLessDelFlg is already True after a Yes, the
        ' handler does not repeat the question before calling Application.Exit.
        MyBase.Close()

    End Sub

    ''' <summary>
    ''' Chosen by the switch name given to the WaitingForm constructor. Three names are handled; any
    ''' other switch does nothing and, like the handled ones, returns True.
    ''' </summary>
    Public Overrides Function ProcessWithWaitingForm(ByVal argWaitingForm As Z01I01V01.WaitingForm, ByVal switch As String) As Boolean

        If switch.Equals("CompactDB") Then
            ' All Byd connections are closed first so the external tool in the application folder
            ' can work on the database. Shell waits for the tool to exit, and a failure is only
            ' logged, so True is still returned.
            Dim strPath As String = IO.Path.Combine(My.Application.Info.DirectoryPath, "RTBTOOL.exe")

            Try
                Byd.Connection.DataAccess.CloseAll()

                Shell(strPath + " 000", AppWinStyle.MinimizedFocus, True)

            Catch ex As Exception
                'write err log.
                Z01I01V01.Utility.WriteErrLog.WriteErrLog(ex, False)
            End Try

        ElseIf switch.Equals("BackUpDatabase") Then
            '起動済み判定

            Dim result As DialogResult = MessageBox.Show(Z01I01V01.Utility.MessageManger.GetMessage("I0742010028", "バックアップ"), "情報", MessageBoxButtons.OKCancel, MessageBoxIcon.Information)
            ' Cancel on the confirmation returns True with no backup. OK passes backupPath as
            ' "backup_path" together with "END" to BizCommon.BackUpDatabase.
            If result <> DialogResult.OK Then
                Return True
            End If
            Dim dicJyoken As New Hashtable
            dicJyoken.Add("backup_path", backupPath) 'バックアップフォルダパス
            Z01I01V01.Biz.BizCommon.BackUpDatabase(dicJyoken, "END")
        ElseIf switch.Equals("SubKanshiMsgForm_ExecuteExists") Then
            ' The cancel button is disabled, so the wait cannot be cut short. The loop checks
            ' ExecuteExists once a second and has no time limit.
            argWaitingForm.SetCancelButtonEnabled(False)
            argWaitingForm.SetMessage("出荷先発行データ受信処理中．．．")
            Do While True
                If Not Z01I01V01.SubKanshiMsgForm.ExecuteExists Then
                    Exit Do
                End If
                System.Threading.Thread.Sleep(1000)
            Loop
        End If
        Return True

    End Function

    ''' <summary>
    ''' Rebuilds the user list with only those users that have a T070MemberLinDic row for the
    ''' current member and PC. It keeps the blank first row and reselects the previous user if that
    ''' user is still in the list.
    ''' </summary>
    Public Sub ReloadUsers()

        Dim NDataRow As DataRow
        Dim dataTable As DataTable
        ' Captured before the DataSource is replaced, because rebinding moves the selection to the
        ' first (blank) row.
        Dim oldLoginUserID As String = Me.cmbUser.SelectedValue.ToString()

        'ユーザーリスト初期化
        dataTable = New DataTable("")
        NDataRow = dataTable.NewRow()
        dataTable.Columns.Add("login_user_id", Type.GetType("System.String"))
        dataTable.Columns.Add("login_user_name", Type.GetType("System.String"))
        NDataRow("login_user_id") = ""
        NDataRow("login_user_name") = ""
        dataTable.Rows.InsertAt(NDataRow, 0)

        Dim ds As DataTable
        ds = Z01I01V01.Entity.T070UsrLinMst.GetUserLinMstData()
        Dim row As DataRow
        Dim cnt As Integer
        Dim login_user_id As String
        Dim login_user_name As String
        If Not ds Is Nothing Then
            For cnt = 0 To ds.Rows.Count - 1
                login_user_id = DBHelper.GetString(ds.Rows.Item(cnt).Item("login_user_id"))
                login_user_name = DBHelper.GetString(ds.Rows.Item(cnt).Item("login_user_name"))

                ' Users without a member-line row for this member ID and PC ID are left out of the
                ' combo.
                row = Z01I01V01.Entity.T070MemberLinDic.GetMemberLinDic(Z01I01V01.Configuration.SystemContext.ComMemberID, Z01I01V01.Configuration.SystemContext.ComPcID, login_user_id)
                If Not row Is Nothing Then
                    NDataRow = dataTable.NewRow()
                    NDataRow("login_user_id") = login_user_id
                    NDataRow("login_user_name") = login_user_name
                    dataTable.Rows.Add(NDataRow)
                End If
            Next
        End If
        cmbUser.DisplayMember = "login_user_name"
        cmbUser.ValueMember = "login_user_id"
        cmbUser.DataSource = dataTable

        ' An empty previous ID leaves the blank row selected. Otherwise each bound item (a row
        ' view indexed by column name) is compared, and only a matching ID restores SelectedValue.
        If (oldLoginUserID = String.Empty) Then

        Else
            For i As Integer = 0 To cmbUser.Items.Count - 1
                If oldLoginUserID = DBHelper.GetString(cmbUser.Items(i)("login_user_id")) Then
                    Me.cmbUser.SelectedValue = oldLoginUserID
                    Exit For
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' バックアップ設定取得
    ''' </summary>
    Private Sub GetBackUPSetting()

        ' With no backup row the three fields keep their earlier values, which are empty at first,
        ' so no exit backup runs.
        Dim datarow As DataRow = Z01I01V01.Entity.T070MstBkupRestore.FindByPrimaryKey()
        If Not datarow Is Nothing Then
            startup_backup_kbn = DBHelper.GetString(datarow("startup_backup_kbn"))
            exit_backup_kbn = DBHelper.GetString(datarow("exit_backup_kbn"))
            backupPath = DBHelper.GetString(datarow("backup_path")) 'バックアップフォルダパス
        End If

    End Sub

    ''' <summary>
    ''' バックアップ処理（終了時）
    ''' </summary>
    Private Sub BackUPExit()
        Dim dicJyoken As New Hashtable
        ' Only "1" starts the backup. The "BackUpDatabase" branch of ProcessWithWaitingForm still
        ' asks for OK before it copies anything.
        If exit_backup_kbn.Equals("1") Then
            Dim WtForm As New Z01I01V01.WaitingForm(Me, "BackUpDatabase")
            If WtForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                '後続処理無し
            End If
        End If
    End Sub
#End Region

#Region "メニューボタン押す場合"
    ''' <summary>
    ''' Reached from DoAction as "WEB" and also checks for a user itself. A missing key code opens
    ''' HomePageUrl; otherwise the filled-in HTML page is written and opened with its default
    ''' handler. Any exception only shows its message.
    ''' </summary>
    Public Sub Web()

        Try
            If cmbUser.Text = "" Then
                MessageBox.Show(MessageManger.GetMessage("E0742019019"), "エラー")
                cmbUser.SetFocus()
                Exit Sub
            End If

            'ログインユーザーのキーコード取得
            Dim kokyaku_key_cd As String = Me.GetKokyakuKeyCode()

            'キーコード取得失敗の場合
            If kokyaku_key_cd = Nothing Then
                MsgBox("顧客が設定されていません。顧客設定ページに移動します。")

                '顧客設定ページに移動（ゆうプリWEB）
                Dim url As String = SystemContext.SysInfo.HomePageUrl
                Process.Start(url)

            Else

                'WEBファイル作る
                Dim replacer As WebContentsReplacer = Me.MakeWebContentsReplacer(kokyaku_key_cd)
                Dim tempFile As String = Me.MakeHtmlFile(replacer)

                If tempFile = Nothing Then
                    Throw New Exception("htmlファイルの作成に失敗しました")
                End If

                Process.Start(tempFile)

            End If


        Catch ex As Exception
            MsgBox(ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Returns Nothing when FindByPrimaryKey finds no row; otherwise it returns the
    ''' WebSyuka_kokyaku_key_cd column as converted by DBHelper.GetString.
    ''' </summary>
    Private Function GetKokyakuKeyCode() As String

        Dim usrLin As DataRow = Z01I01V01.Entity.T070UsrLinMst.FindByPrimaryKey()
        If usrLin Is Nothing Then
            Return Nothing
        End If

        Return DBHelper.GetString(usrLin.Item("WebSyuka_kokyaku_key_cd"))

    End Function

    ''' <summary>
    ''' Deletes every temp&lt;group&gt;_* folder under the startup path recursively, which covers
    ''' the per-user folders MakeHtmlFile creates for the current group. FormClosing calls it first.
    ''' </summary>
    Private Sub DeleteHtmlDir()

        'アプリケーション起動パス
        Dim appPath As String = Application.StartupPath
        Dim pattern As String = "temp" & Trim(Z01I01V01.Configuration.SystemContext.LoginGroupID) & "_" & "*"
        For Each dir_name As String In System.IO.Directory.GetDirectories(appPath, pattern)
            System.IO.Directory.Delete(dir_name, True)
        Next

    End Sub

    ''' <summary>
    ''' Fills a WebContentsReplacer from the customer master row for the key code, cutting each
    ''' value to the field lengths, and calls Build at the end. A blank key, or a key with no
    ''' customer row, returns a built replacer whose properties are all still "".
    ''' </summary>
    Private Function MakeWebContentsReplacer(ByVal kokyaku_key_cd As String) As WebContentsReplacer

        Dim replacer As New WebContentsReplacer

        '遷移中項目一括作成

        Dim kokyakuData As DataTable = Nothing

        'true 初期値
        Dim errFlg As Boolean = True
        If Not Z01I01V01.Utility.Core.IsNullOrWhiteSpace(kokyaku_key_cd) Then

            '遷移元項目作成
            kokyakuData = Z01I01V01.Entity.T070CliMst.GetKokyakuData(kokyaku_key_cd, "0", Nothing)
            If kokyakuData.Rows.Count > 0 Then
                errFlg = False
            End If
        End If

        If errFlg Then
            Dim lstNone As New List(Of String)
            lstNone.Add("お名前（個人名・企業名）（漢字）")
            lstNone.Add("お名前（個人名・企業名）（カナ）")
            lstNone.Add("お名前（部署名）（漢字）")
            lstNone.Add("お名前（担当者名）（漢字）")
            lstNone.Add("電話番号市外局番")
            lstNone.Add("電話番号市内局番")
            lstNone.Add("電話番号局番")
            lstNone.Add("内線")
            lstNone.Add("メールアドレス")
            lstNone.Add("メールアドレス（再入力）")
            lstNone.Add("郵便番号上3桁")
            lstNone.Add("郵便番号下4桁")
            lstNone.Add("都道府県")
            lstNone.Add("都道府県（名称）")
            lstNone.Add("市区町村")
            lstNone.Add("町域")
            lstNone.Add("丁目・番地・号")
            lstNone.Add("建物名・部屋番号")

            replacer.Build()
            Return replacer
        End If

        ' The two name columns are joined, converted by StrConvWide, and cut into 25-character
        ' pieces. For a 30-character name, NaeCch gets characters 1–25, DepNme characters 26–30,
        ' and CtPNaeCch "", since Mid past the end returns "".
        Dim kokyakunm As LpcString = CType(kokyakuData.Rows(0)("kokyaku1_nm").ToString & kokyakuData.Rows(0)("kokyaku2_nm").ToString, LpcString)
        kokyakunm = StrConvWide(kokyakunm.Text)
        Dim intS As Integer = 1

        Dim intL As Integer = 25
        replacer.NaeCch = Mid(kokyakunm.Text, intS, intL)

        intS += intL
        intL = 25
        replacer.DepNme = Mid(kokyakunm.Text, intS, intL)

        intS += intL
        intL = 25
        replacer.CtPNaeCch = Mid(kokyakunm.Text, intS, intL)

        ' The kana name is not widened; only its first 25 characters are kept.
        Dim kokyakukanam As LpcString = CType(kokyakuData.Rows(0)("kokyakukana1_kn").ToString & kokyakuData.Rows(0)("kokyakukana2_kn").ToString, LpcString)
        intS = 1
        intL = 25
        replacer.NaeKan = Mid(kokyakukanam.Text, intS, intL)

        ' Parentheses become hyphens before the split. "03(1234)5678" becomes "03-1234-5678",
        ' which has three parts, while "(03)1234-5678" becomes "-03-1234-5678" with four parts and
        ' so takes the digits-only branch.
        Dim tel_num As String = kokyakuData.Rows(0)("kokyaku_tel").ToString.Replace("(", "-").Replace(")", "-")
        Dim aryTel_num As String() = tel_num.Split("-"c)
        Dim telBangou As String = tel_num.Replace("-", "").Replace("_", "")
        ' With exactly three parts, each part is cut to 4 characters and used as area code, local
        ' code and number.
        If aryTel_num.Count = 3 Then

            '固定電話範囲
            intS = 1
            intL = 4

            replacer.TelNumOutCtyOfcNum = Mid(aryTel_num(0), intS, intL)
            replacer.TelNumLclOfcNum = Mid(aryTel_num(1), intS, intL)
            replacer.NumOfcNum = Mid(aryTel_num(2), intS, intL)

        Else

            '市外局番
            Dim tel_head As String = Mid(telBangou, 1, 2)
            If tel_head = "03" OrElse tel_head = "06" Then   '関東、関西
                intS = 1
                intL = 2
            Else
                intS = 1
                intL = 3
            End If
            replacer.TelNumOutCtyOfcNum = Mid(telBangou, intS, intL)

            '市内局番
            intS = intS + intL
            intL = 4
            replacer.TelNumLclOfcNum = Mid(telBangou, intS, intL)

            '局番
            intS = intS + intL
            intL = 4
            replacer.NumOfcNum = Mid(telBangou, intS, intL)

        End If

        '内線部分
        '最大、4桁
        intS = 1
        intL = 4
        replacer.extLin = Mid(kokyakuData.Rows(0)("kokyaku_intel").ToString, intS, intL)

        'メールアドレス
        '最大、100
        intS = 1
        intL = 100
        replacer.MalAdr = Mid(kokyakuData.Rows(0)("mail1_adr").ToString, intS, intL)


        'メールアドレス（再入力）
        '最大、100
        intS = 1
        intL = 100
        replacer.malAdrRepIpt = Mid(kokyakuData.Rows(0)("mail1_adr").ToString, intS, intL)

        '郵便番号
        Dim zip As String
        ' Hyphens and underscores are removed before the 3+4 split, so "123-4567" gives "123" and
        ' "4567".
        zip = kokyakuData.Rows(0)("kokyaku_zip").ToString.Replace("-", "").Replace("_", "")

        intS = 1
        intL = 3
        replacer.PslNumHorD03 = Mid(zip, intS, intL)

        intS = intS + intL
        intL = 4
        replacer.PslNumLorD04 = Mid(zip, intS, intL)

        '住所検索違う場合
        'jis_code 住所
        Dim jis_code As String = String.Empty
        ' Three elements, indexes 0 to 2, one for each kokyaku_adr column. They are joined again
        ' below for the city and street split.
        Dim addr(2) As String

        ' Try without Catch: an engine or lookup failure reaches Web as an exception, and the
        ' Finally still calls ShrJIS_FinJis and ShrJIS_EndJis, also after ShrJIS_InitJis returns
        ' -1.
        Try

            If (Z01I01V01.SearchJisBridge.ShrJIS_InitJis() = -1) Then
                Throw New Exception("住所検索エンジン起動エラー")
            End If

            addr(0) = kokyakuData.Rows(0)("kokyaku_adr1").ToString
            addr(1) = kokyakuData.Rows(0)("kokyaku_adr2").ToString
            addr(2) = kokyakuData.Rows(0)("kokyaku_adr3").ToString

            ' The digits-only phone number and the three address parts are given to the search
            ' engine. jis_code is read back after the call, and an empty result is treated as
            ' failure.
            Z01I01V01.SearchJisBridge.ShrJIS_GetJis(telBangou, addr(0), addr(1), addr(2), jis_code)
            If String.IsNullOrEmpty(jis_code) Then

                Throw New Exception("住所検索失敗")
            End If

            '住所文字列のコード取得/JISコード(11桁)の内の、前半2桁
            replacer.AdrAllPfc = Mid(jis_code, 1, 2)


        Finally

            '住所検索用終了
            Z01I01V01.SearchJisBridge.ShrJIS_FinJis()
            Z01I01V01.SearchJisBridge.ShrJIS_EndJis()

        End Try


        If Not Z01I01V01.Utility.Core.IsNullOrWhiteSpace(jis_code) Then
            Dim addrall As New LpcString(String.Join(String.Empty, addr), System.Text.Encoding.Unicode)
            ' The code-master key pads jis_code to 11 characters with leading zeros before taking
            ' two characters, so a 10-character code "1310100000" looks up "01".
            Dim dicPfc As DataRow = Z01I01V01.Entity.T070CodMst.FindByPrimaryKey("都道府県区分", jis_code.PadLeft(11, "0"c).Substring(0, 2))
            If dicPfc IsNot Nothing Then
                Dim pfcnm As New LpcString(dicPfc.Item("code_nm").ToString.Trim(), System.Text.Encoding.Unicode)
                ' When the joined address begins with the prefecture name, that prefix is cut off
                ' with substringB at pfcnm.LpcLength, so the remaining fields start with the city.
                If addrall.Text.StartsWith(pfcnm.Text) Then
                    addrall = New LpcString(addrall.substringB(pfcnm.LpcLength), System.Text.Encoding.Unicode)
                End If
                replacer.AdrAllPfcNM = pfcnm.Text
            End If

            ' After widening, the address is cut into 10, 10, 25 and 25 characters: characters
            ' 1–10 go to the city, 11–20 to the town area, 21–45 to the block number and 46–70 to
            ' the building.
            addrall = StrConvWide(addrall.Text)

            intS = 1
            intL = 10
            replacer.CtyDivTwnVlg = Mid(addrall.Text, intS, intL)

            intS += intL
            intL = 10
            replacer.LclAdr = Mid(addrall.Text, intS, intL)

            intS += intL
            intL = 25
            replacer.ChoumeBanchiGo = Mid(addrall.Text, intS, intL)

            intS += intL
            intL = 25
            replacer.BldNamRomNum = Mid(addrall.Text, intS, intL)
        End If

        '未設定項目
        Dim lstNoneSet As New List(Of String)

        If Trim(replacer.NaeCch) = "" Then lstNoneSet.Add("お名前（個人名・企業名）（漢字）")
        If Trim(replacer.NaeKan) = "" Then lstNoneSet.Add("お名前（個人名・企業名）（カナ）")
        If Trim(replacer.DepNme) = "" Then lstNoneSet.Add("部署名")
        If Trim(replacer.CtPNaeCch) = "" Then lstNoneSet.Add("担当者名（漢字）")

        If Trim(replacer.TelNumOutCtyOfcNum) = "" Then lstNoneSet.Add("電話番号市外局番")
        If Trim(replacer.TelNumLclOfcNum) = "" Then lstNoneSet.Add("電話番号市内局番")
        If Trim(replacer.NumOfcNum) = "" Then lstNoneSet.Add("電話番号局番")
        If Trim(replacer.extLin) = "" Then lstNoneSet.Add("内線")

        If Trim(replacer.MalAdr) = "" Then lstNoneSet.Add("メールアドレス")
        If Trim(replacer.malAdrRepIpt) = "" Then lstNoneSet.Add("メールアドレス（再入力）")

        If Trim(replacer.PslNumHorD03) = "" Then lstNoneSet.Add("郵便番号上3桁")
        If Trim(replacer.PslNumLorD04) = "" Then lstNoneSet.Add("郵便番号下4桁")

        If Trim(replacer.AdrAllPfc) = "" Then lstNoneSet.Add("都道府県コード")
        If Trim(replacer.AdrAllPfcNM) = "" Then lstNoneSet.Add("都道府県")
        If Trim(replacer.CtyDivTwnVlg) = "" Then lstNoneSet.Add("市区町村")
        ' The blank test must come before the "＿" assignment on the next line; after the
        ' placeholder is set, Trim would no longer see an empty value.
        If Trim(replacer.LclAdr) = "" Then lstNoneSet.Add("町域")
        ' A blank town area or block number is sent as a full-width underscore instead of an empty
        ' string.
        If Trim(replacer.LclAdr) = "" Then replacer.LclAdr = "＿"

        If Trim(replacer.ChoumeBanchiGo) = "" Then lstNoneSet.Add("丁目・番地・号")
        If Trim(replacer.ChoumeBanchiGo) = "" Then replacer.ChoumeBanchiGo = "＿"
        If Trim(replacer.BldNamRomNum) = "" Then lstNoneSet.Add("建物名・部屋番号")

        ' Build copies the current property values into the tag list, so it must run after every
        ' property is set. Later changes to the properties are not seen by Replace.
        replacer.Build()

        Return replacer

    End Function

    ''' <summary>
    ''' Carries the field values for the web form. Build turns them into pairs of tag and value, and
    ''' Replace applies those pairs to one line of the template. Replace before Build finds
    ''' lstReplaceWords still Nothing and throws.
    ''' </summary>
    Public Class WebContentsReplacer

        ''' <summary>
        ''' 相手項目情報(実体)
        ''' </summary>
        Private lstReplaceWords As List(Of String())

        ''' <summary>お名前（個人名・企業名）（漢字</summary>
        Public Property NaeCch As String = ""

        ''' <summary>お名前（個人名・企業名）（カナ</summary>
        Public Property NaeKan As String = ""

        ''' <summary>部署名</summary>
        Public Property DepNme As String = ""

        ''' <summary>担当者名（漢字）</summary>
        Public Property CtPNaeCch As String = ""


        ''' <summary>電話番号（市外局番）</summary>
        Public Property TelNumOutCtyOfcNum As String = ""

        ''' <summary>電話番号（市内局番）</summary>
        Public Property TelNumLclOfcNum As String = ""

        ''' <summary>電話番号（局番）</summary>
        Public Property NumOfcNum As String = ""

        ''' <summary>内線</summary>
        Public Property extLin As String = ""

        ''' <summary>メールアドレス</summary>
        Public Property MalAdr As String = ""

        ''' <summary>メールアドレス（再入力）</summary>
        Public Property malAdrRepIpt As String = ""

        ''' <summary>郵便番号（上3桁）</summary>
        Public Property PslNumHorD03 As String = ""

        ''' <summary>郵便番号（下4桁）</summary>
        Public Property PslNumLorD04 As String = ""

        ''' <summary>住所全体（コード）</summary>
        Public Property AdrAllPfc As String = ""

        ''' <summary>住所全体（都道府県）</summary>
        Public Property AdrAllPfcNM As String = ""

        ''' <summary>市区町村</summary>
        Public Property CtyDivTwnVlg As String = ""

        ''' <summary>町域</summary>
        Public Property LclAdr As String = ""

        ''' <summary>丁目・番地・号</summary>
        Public Property ChoumeBanchiGo As String = ""

        ''' <summary>建物名・部屋番号</summary>
        Public Property BldNamRomNum As String = ""


        Public Sub Build()

            'レプリケート元とレプリケート先を一括設定
            lstReplaceWords = New List(Of String())
            With lstReplaceWords

                ' Besides the customer fields, the list has fixed values for [Div], [DivNM],
                ' [MalAdrDivNM] and [MalAdrDiv], and [CtPNaeKan] is always replaced with "".
                .Add(New String() {"[Div]", "1"})
                .Add(New String() {"[DivNM]", "法人"})
                .Add(New String() {"[NaeCch]", Me.NaeCch})
                .Add(New String() {"[NaeKan]", Me.NaeKan})
                .Add(New String() {"[DepNme]", Me.DepNme})
                .Add(New String() {"[CtPNaeCch]", Me.CtPNaeCch})
                .Add(New String() {"[CtPNaeKan]", ""})
                .Add(New String() {"[TelNumOutCtyOfcNum]", Me.TelNumOutCtyOfcNum})
                .Add(New String() {"[TelNumLclOfcNum]", Me.TelNumLclOfcNum})
                .Add(New String() {"[NumOfcNum]", Me.NumOfcNum})
                .Add(New String() {"[extLin]", Me.extLin})
                .Add(New String() {"[MalAdr]", Me.MalAdr})
                .Add(New String() {"[malAdrRepIpt]", Me.malAdrRepIpt})
                .Add(New String() {"[MalAdrDivNM]", "パソコン"})
                .Add(New String() {"[MalAdrDiv]", "0"})
                .Add(New String() {"[PslNumHorD03]", Me.PslNumHorD03})
                .Add(New String() {"[PslNumLorD04]", Me.PslNumLorD04})
                .Add(New String() {"[AdrAllPfc]", Me.AdrAllPfc})
                .Add(New String() {"[AdrAllPfcNM]", Me.AdrAllPfcNM})
                .Add(New String() {"[CtyDivTwnVlg]", Me.CtyDivTwnVlg})
                .Add(New String() {"[LclAdr]", Me.LclAdr})
                .Add(New String() {"[ChoumeBanchiGo]", Me.ChoumeBanchiGo})
                .Add(New String() {"[BldNamRomNum]", Me.BldNamRomNum})

            End With

        End Sub

        ''' <summary>
        ''' Checks the tags in Build order. The first tag found in the line has all of its
        ''' occurrences replaced, and then the loop stops, so a line "[NaeCch][NaeKan]" keeps its
        ''' [NaeKan]. The closing bracket keeps "[Div]" from matching inside "[DivNM]".
        ''' </summary>
        Public Function Replace(ByVal str As String) As String

            For Each word As String() In lstReplaceWords
                Dim org As String = word(0)
                Dim targ As String = word(1)

                If (InStr(str, org) <> 0) Then
                    str = Microsoft.VisualBasic.Replace(str, org, targ)
                    Exit For
                End If
            Next

            Return str

        End Function

    End Class

    ''' <summary>
    ''' Copies TempleteWebPage.html from the startup folder to
    ''' temp&lt;group&gt;_&lt;user&gt;\WebPage.html, replacing tags line by line, and returns the
    ''' new path. Both files are read and written as UTF-16, and any failure is rethrown with the
    ''' "htmlファイル作成失敗。" prefix.
    ''' </summary>
    Private Function MakeHtmlFile(ByVal replacer As WebContentsReplacer) As String

        'テンプレートファイル
        Dim templateFilePath As String = System.IO.Path.Combine(Application.StartupPath, "TempleteWebPage.html")
        If (Not File.Exists(templateFilePath)) Then
            Throw New Exception("テンプレートファイルなし")
        End If

        'アプリケーション起動パス
        Dim tempFileName As String = System.IO.Path.Combine(Application.StartupPath, "temp" & Trim(Z01I01V01.Configuration.SystemContext.LoginGroupID) & "_" & Trim(Z01I01V01.Configuration.SystemContext.LoginUserID))

        If Not (Directory.Exists(tempFileName)) Then
            System.IO.Directory.CreateDirectory(tempFileName)
        End If

        tempFileName = System.IO.Path.Combine(tempFileName, "WebPage.html")

        Dim templateFile As FileStream = Nothing
        Dim destFile As FileStream = Nothing

        Dim temp As StreamReader = Nothing
        Dim dest As StreamWriter = Nothing
        Try

            templateFile = File.Open(templateFilePath, FileMode.Open, FileAccess.Read)
            ' The old file is deleted first because FileMode.OpenOrCreate does not truncate: a
            ' shorter new page would otherwise keep the tail of the previous one.
            If Not System.IO.File.Exists(tempFileName) Then
            Else
                System.IO.File.Delete(tempFileName)
            End If
            destFile = File.Open(tempFileName, FileMode.OpenOrCreate, FileAccess.Write)

            temp = New StreamReader(templateFile, System.Text.Encoding.Unicode)
            dest = New StreamWriter(destFile, System.Text.Encoding.Unicode)

            While Not temp.EndOfStream

                Dim str As String = temp.ReadLine()

                'タグをリプレースする
                str = replacer.Replace(str)

                dest.WriteLine(str)

            End While

        Catch ex As Exception
            Throw New Exception("htmlファイル作成失敗。" & ex.Message)
        Finally

            ' The reader and writer are closed before their streams; closing the writer flushes
            ' the buffered text. Closing the stream again afterwards has no further effect.
            If Not temp Is Nothing Then temp.Close()
            If Not dest Is Nothing Then dest.Close()
            If Not templateFile Is Nothing Then templateFile.Close()
            If Not destFile Is Nothing Then destFile.Close()

        End Try

        Return tempFileName

    End Function

    ''' <summary>
    ''' Rows with object_kbn "0" become buttons in grp1, grp2 or grp3. Other rows become drop-down
    ''' items under File, Edit, View or Help, and only when menu_id is empty. Each control stores
    ''' what its click handler needs in Method, Assembly, Parameter and Tag.
    ''' </summary>
    Protected Overridable Sub InitializeButtons(ByVal level As String, ByVal menu_id As String)
        Dim dt As DataTable = Z01I01V01.Entity.T070MenuSetting.GetMenuButtonData(level, menu_id)
        Dim toolStripMenuItem As ToolStripMenuItem = Nothing
        Dim panel As Panel = Nothing
        Dim button As FunctionButton = Nothing
        Dim ts_menu_event As ToolStripMenuItemEx
        For Each datarow As DataRow In dt.Rows
            If Core.ReplaceNullValueAsString(datarow("object_kbn"), String.Empty) = "0" Then
                Dim panelname As String = Core.ReplaceNullValueAsString(datarow("button_panel_nm"), String.Empty)
                ' panel is not reset per row, so a row with an unmatched panel name goes to the
                ' previous row's panel, or finds Nothing if it is the first row.
                If panelname = "grp1" Then
                    panel = grp1
                ElseIf panelname = "grp2" Then
                    panel = grp2
                ElseIf panelname = "grp3" Then
                    panel = grp3
                End If
                button = New FunctionButton
                '終了ボタン特殊処理
                If Core.ReplaceNullValueAsString(datarow("button_nm"), String.Empty).Equals("終了") Then
                    ' Slots are BUTTON_WIDTH + 2*BUTTON_PADDING = 113 px apart, starting at x = 3.
                    ' A normal button with sort 2 sits at 3 + 2*113 = 229, and the 80-px "終了"
                    ' button with sort 3 sits 27 px further right, at 3 + 339 + 27 = 369.
                    button.Size = New System.Drawing.Size(80, BUTTON_HEIGHT)
                    button.Location = New System.Drawing.Point(BUTTON_PADDING + CInt(Core.ReplaceNullValueAsLong(datarow("sort"), 0)) * ((BUTTON_PADDING * 2) + BUTTON_WIDTH) + 27, BUTTON_TOP_PADDING)
                Else
                    button.Size = New System.Drawing.Size(BUTTON_WIDTH, BUTTON_HEIGHT)
                    button.Location = New System.Drawing.Point(BUTTON_PADDING + CInt(Core.ReplaceNullValueAsLong(datarow("sort"), 0)) * ((BUTTON_PADDING * 2) + BUTTON_WIDTH), BUTTON_TOP_PADDING)
                End If
                button.Name = Core.ReplaceNullValueAsString(datarow("button_nm"), String.Empty)
                ' Name keeps the raw button_nm, while the displayed text turns each "@1" into a
                ' line break.
                button.Text = Core.ReplaceNullValueAsString(datarow("button_nm"), String.Empty).Replace("@1", vbCrLf)
                ' The button_enable text is converted to Boolean by VB's string conversion rules,
                ' so it must hold a value such as "True" or "False".
                button.Enabled = Core.ReplaceNullValueAsString(datarow("button_enable"), String.Empty)
                ' Buttons for the two linkage features are hidden and disabled when the matching
                ' dictionary has no record. cmbUser_SelectedIndexChanged re-checks this for grp1
                ' when the user changes.
                If button.Name.Contains("R-PS連携") Then
                    If Not Z01I01V01.Entity.T070MemberBchShpLnkageDic.CheckRecord() Then
                        button.Visible = False
                        button.Enabled = False
                    End If
                End If
                If button.Name.Contains("出荷先発行") Then
                    '出荷先発行が無効の場合、ボタンを隠す
                    If Not Z01I01V01.Entity.T070MemberHndlngPlcLnkageDic.CheckRecord() Then
                        button.Visible = False
                        button.Enabled = False
                    End If
                End If

                'アイコン
                Dim obj As Object = ResourceManager.GetObject(Core.ReplaceNullValueAsString(datarow("icon_nm"), String.Empty), resourceCulture)
                If obj IsNot Nothing Then
                    button.Image = DirectCast(obj, System.Drawing.Bitmap)
                End If
                button.TextImageRelation = TextImageRelation.ImageBeforeText

                ' "E" stores the executable name (pg_id) in Method and the class name
                ' (assembly_nm) in Assembly for ProcessExe. "N" and "B" store menu_level+1 or -1
                ' and the target menu ID for ProcessSubMenu, so level 1 with "N" gives Method 2.
                ' Any other value names a public method for DoAction.
                Dim pg_kbn As String = Core.ReplaceNullValueAsString(datarow("pg_kbn"), String.Empty)
                If pg_kbn = "E" Then 'PG起動
                    button.Method = Core.ReplaceNullValueAsString(datarow("pg_id"), String.Empty)
                    button.Assembly = Core.ReplaceNullValueAsString(datarow("assembly_nm"), String.Empty)
                    button.Parameter = Core.ReplaceNullValueAsString(datarow("parameter"), String.Empty)
                    AddHandler button.Click, AddressOf ProcessExe
                ElseIf pg_kbn = "N" Then 'メニュー(下階層)
                    button.Method = DBHelper.GetInt(datarow("menu_level")) + 1
                    button.Assembly = Core.ReplaceNullValueAsString(datarow("nagvate_menu_id"), String.Empty)
                    button.Tag = "N"
                    AddHandler button.Click, AddressOf ProcessSubMenu
                ElseIf pg_kbn = "B" Then 'メニュー(上階層)
                    button.Method = DBHelper.GetInt(datarow("menu_level")) - 1
                    button.Assembly = Core.ReplaceNullValueAsString(datarow("nagvate_menu_id"), String.Empty)
                    button.Tag = "B"
                    AddHandler button.Click, AddressOf ProcessSubMenu
                Else
                    button.Method = Core.ReplaceNullValueAsString(datarow("method_nm"), String.Empty)
                    AddHandler button.Click, AddressOf DoAction
                End If
                panel.Controls.Add(button)
            Else
                ' Sub-menu builds skip the menu-strip rows, so navigating does not add the
                ' File/Edit/View/Help items again.
                If menu_id <> String.Empty Then
                    Continue For
                End If
                Dim menuname As String = Core.ReplaceNullValueAsString(datarow("menu_kbn"), String.Empty)
                If menuname = "F" Then
                    toolStripMenuItem = ファイルToolStripMenuItem
                ElseIf menuname = "E" Then
                    toolStripMenuItem = 編集ToolStripMenuItem
                ElseIf menuname = "V" Then
                    toolStripMenuItem = 表示ToolStripMenuItem
                ElseIf menuname = "H" Then
                    toolStripMenuItem = ヘルプToolStripMenuItem
                End If
                ts_menu_event = New ToolStripMenuItemEx
                ts_menu_event.Text = Core.ReplaceNullValueAsString(datarow("button_nm"), String.Empty).Replace("@1", vbCrLf)
                ' One name gives a single key code. With one "+", the two key codes are combined
                ' with Or. Values with more parts set no shortcut.
                Dim shortKey As String() = Core.ReplaceNullValueAsString(datarow("button_nm2"), String.Empty).Split("+"c)
                If shortKey.Length = 1 Then
                    ts_menu_event.ShortcutKeys = Z01I01V01.KeyMap.GetKeyCode(shortKey(0))
                ElseIf shortKey.Length = 2 Then
                    ts_menu_event.ShortcutKeys = Z01I01V01.KeyMap.GetKeyCode(shortKey(0)) Or Z01I01V01.KeyMap.GetKeyCode(shortKey(1))
                End If

                'アイコン
                Dim obj As Object = ResourceManager.GetObject(Core.ReplaceNullValueAsString(datarow("icon_nm"), String.Empty), resourceCulture)
                If obj IsNot Nothing Then
                    ts_menu_event.Image = DirectCast(obj, System.Drawing.Bitmap)
                End If

                ts_menu_event.Enabled = Core.ReplaceNullValueAsString(datarow("button_enable"), String.Empty)
                If ts_menu_event.Text.Contains("R-PS連携") Then
                    If Not Z01I01V01.Entity.T070MemberBchShpLnkageDic.CheckRecord() Then
                        ts_menu_event.Visible = False
                        ts_menu_event.Enabled = False
                    End If

                End If

                If ts_menu_event.Text.Contains("出荷先発行") Then
                    '出荷先発行が無効の場合、メニューを隠す
                    If Not Z01I01V01.Entity.T070MemberHndlngPlcLnkageDic.CheckRecord() Then
                        ts_menu_event.Visible = False
                        ts_menu_event.Enabled = False
                    End If

                End If


                Dim MyPg_KBN As String
                MyPg_KBN = Core.ReplaceNullValueAsString(datarow("pg_kbn"), String.Empty)
                If MyPg_KBN = "E" Then 'PG起動
                    ts_menu_event.Method = Core.ReplaceNullValueAsString(datarow("pg_id"), String.Empty)
                    ts_menu_event.Assembly = Core.ReplaceNullValueAsString(datarow("assembly_nm"), String.Empty)
                    ts_menu_event.Parameter = Core.ReplaceNullValueAsString(datarow("parameter"), String.Empty)
                    AddHandler ts_menu_event.Click, AddressOf ProcessExe
                ElseIf MyPg_KBN = "N" Then 'メニュー(下階層)
                    ts_menu_event.Method = DBHelper.GetInt(datarow("menu_level")) + 1
                    ts_menu_event.Assembly = Core.ReplaceNullValueAsString(datarow("nagvate_menu_id"), String.Empty)
                    ts_menu_event.Tag = "N"
                    AddHandler ts_menu_event.Click, AddressOf ProcessSubMenu
                ElseIf MyPg_KBN = "B" Then 'メニュー(上階層)
                    ts_menu_event.Method = DBHelper.GetInt(datarow("menu_level")) - 1
                    ts_menu_event.Assembly = Core.ReplaceNullValueAsString(datarow("nagvate_menu_id"), String.Empty)
                    ts_menu_event.Tag = "B"
                    AddHandler ts_menu_event.Click, AddressOf ProcessSubMenu
                Else
                    ts_menu_event.Method = Core.ReplaceNullValueAsString(datarow("method_nm"), String.Empty)
                    AddHandler ts_menu_event.Click, AddressOf DoAction
                End If
                ' As with panel, an unmatched menu_kbn reuses the previous row's parent menu, or
                ' finds Nothing if it is the first row.
                toolStripMenuItem.DropDownItems.Add(ts_menu_event)
            End If
        Next

        ' Each panel is sized for four slots, 4*113 = 452 px by 53. grp1 is right-aligned at Width
        ' - (452 + 18), and grp2 and grp3 sit at the left edge at y 39 and 91.
        grp1.Size = New System.Drawing.Size(4 * ((BUTTON_PADDING * 2) + BUTTON_WIDTH), 53)
        grp1.Location = New System.Drawing.Point(Me.Width - (grp1.Size.Width + (BUTTON_PADDING * 6)), 140)

        grp2.Size = New System.Drawing.Size(4 * ((BUTTON_PADDING * 2) + BUTTON_WIDTH), 53)
        grp2.Location = New System.Drawing.Point(BUTTON_PADDING, 39)

        grp3.Size = New System.Drawing.Size(4 * ((BUTTON_PADDING * 2) + BUTTON_WIDTH), 53)
        grp3.Location = New System.Drawing.Point(BUTTON_PADDING, 91)


    End Sub

    ''' <summary>
    ''' Moves to another menu level: it clears the sub-panels, rebuilds from the stored level and
    ''' menu ID, updates the " ＞ " breadcrumb in lblMenuText, and enables the Edit and View menus
    ''' only at the top level.
    ''' </summary>
    Private Sub ProcessSubMenu(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' grp2 and grp3 are emptied before the new level is built. grp1 is emptied only when
            ' returning to level "0", because that rebuild adds grp1's buttons again. The removed
            ' buttons are disposed with their icons.
            For Each removed As FunctionButton In grp2.Controls.Cast(Of FunctionButton).Concat(grp3.Controls.Cast(Of FunctionButton)).ToList()
                If removed.Image IsNot Nothing Then removed.Image.Dispose()
                removed.Dispose()
            Next
            grp2.Controls.Clear()
            grp3.Controls.Clear()
            If sender.GetType.Equals(GetType(FunctionButton)) Then
                Dim btn As FunctionButton = sender
                ' A target level of "0" means the top level, whose rebuild adds the grp1 buttons
                ' again.
                If btn.Method = "0" Then
                    For Each removed As FunctionButton In grp1.Controls.Cast(Of FunctionButton).ToList()
                        If removed.Image IsNot Nothing Then removed.Image.Dispose()
                        removed.Dispose()
                    Next
                    grp1.Controls.Clear()
                End If

                Me.InitializeButtons(btn.Method, btn.Assembly)
                ' "N" appends " ＞ " and the button text without line breaks. "B" cuts just before
                ' the last "＞" minus one, which also drops the space: "A ＞ B" has "＞" at index 2,
                ' so Substring(0, 1) leaves "A". With no "＞" present the call throws and the Catch
                ' shows the error.
                If btn.Tag.Equals("N") Then
                    Me.lblMenuText.Text = Me.lblMenuText.Text & " ＞ " & btn.Text.Replace(vbCr, "").Replace(vbLf, "")
                Else
                    Me.lblMenuText.Text = Me.lblMenuText.Text.Substring(0, Me.lblMenuText.Text.LastIndexOf("＞") - 1)
                End If
            Else
                Dim tsmem As ToolStripMenuItemEx = sender

                Me.InitializeButtons(tsmem.Method, tsmem.Assembly)
                If tsmem.Tag.Equals("N") Then
                    Me.lblMenuText.Text = Me.lblMenuText.Text & " ＞ " & tsmem.Text.Replace(vbCr, "").Replace(vbLf, "")
                Else
                    Me.lblMenuText.Text = Me.lblMenuText.Text.Substring(0, Me.lblMenuText.Text.LastIndexOf("＞") - 1)
                End If
            End If
            ' An empty breadcrumb means the top level. The Edit and View items are enabled again,
            ' and Edit items for a linkage feature without a dictionary record are disabled; in
            ' sub-levels both menus and their items are disabled.
            If Me.lblMenuText.Text.Equals("") Then
                '------------------
                Me.編集ToolStripMenuItem.Enabled = True
                Me.表示ToolStripMenuItem.Enabled = True

                For Each ts As ToolStripMenuItem In Me.編集ToolStripMenuItem.DropDownItems
                    ts.Enabled = True

                    If ts.Text.Contains("R-PS連携") Then
                        If Not Z01I01V01.Entity.T070MemberBchShpLnkageDic.CheckRecord() Then
                            ts.Enabled = False
                        End If
                    End If

                    If ts.Text.Contains("出荷先発行") Then
                        '出荷先発行が無効の場合、メニューを無効にする
                        If Not Z01I01V01.Entity.T070MemberHndlngPlcLnkageDic.CheckRecord() Then
                            ts.Enabled = False
                        End If
                    End If

                Next

                For Each ts As ToolStripMenuItem In Me.表示ToolStripMenuItem.DropDownItems
                    ts.Enabled = True
                Next
            Else
                '------------------
                Me.編集ToolStripMenuItem.Enabled = False
                Me.表示ToolStripMenuItem.Enabled = False


                For Each ts As ToolStripMenuItem In Me.編集ToolStripMenuItem.DropDownItems
                    ts.Enabled = False
                Next
                For Each ts As ToolStripMenuItem In Me.表示ToolStripMenuItem.DropDownItems
                    ts.Enabled = False
                Next

            End If


        Catch ex As Exception

            MessageBox.Show("例外が発生しました。起動用設定値を確認してください。", "エラー")

        End Try

    End Sub

    ''' <summary>
    ''' Refuses to run without a user. It loads Method + ".exe" from the startup folder, creates the
    ''' class named in Assembly with the comma-split Parameter strings as constructor arguments, and
    ''' hides this form while the dialog is modal. It then follows the returned command chain and
    ''' reloads the users.
    ''' </summary>
    Private Sub ProcessExe(ByVal sender As Object, ByVal e As EventArgs)

        Try
            Dim assemblyName As String = String.Empty
            Dim className As String = String.Empty
            Dim parameters() As String = Nothing
            If cmbUser.Text = "" Then
                MessageBox.Show(MessageManger.GetMessage("E0742019019"), "エラー")
                cmbUser.SetFocus()
                Exit Sub
            End If

            'オペレーションボタン事項起動設定
            If sender.GetType.Equals(GetType(FunctionButton)) Then
                assemblyName = DirectCast(sender, FunctionButton).Method & ".exe"
                className = DirectCast(sender, FunctionButton).Assembly
                If Not DirectCast(sender, FunctionButton).Parameter.Equals(String.Empty) Then
                    ' "a,b" passes two String arguments, so the target class needs a public
                    ' constructor that takes that many strings. An empty Parameter uses the
                    ' parameterless constructor.
                    parameters = DirectCast(sender, FunctionButton).Parameter.Split(","c)
                End If
            ElseIf sender.GetType.Equals(GetType(ToolStripMenuItemEx)) Then
                assemblyName = DirectCast(sender, ToolStripMenuItemEx).Method & ".exe"
                className = DirectCast(sender, ToolStripMenuItemEx).Assembly
                If Not DirectCast(sender, ToolStripMenuItemEx).Parameter.Equals(String.Empty) Then
                    parameters = DirectCast(sender, ToolStripMenuItemEx).Parameter.Split(","c)
                End If
            End If

            'アセンブリ読み込み
            Dim myAssem As System.Reflection.Assembly = System.Reflection.Assembly.LoadFrom(Application.StartupPath & "\" & assemblyName)
            Dim baseControl As Z01I01V01.BaseControl = Nothing
            If parameters Is Nothing Then
                ' An unknown class name makes GetType return Nothing, and CreateInstance then
                ' throws. That lands in the Catch, which shows the form again.
                baseControl = DirectCast(System.Activator.CreateInstance(myAssem.GetType(className)), Z01I01V01.BaseControl)
            Else
                baseControl = DirectCast(System.Activator.CreateInstance(myAssem.GetType(className), parameters), Z01I01V01.BaseControl)
            End If


            Me.Hide()
            baseControl.ShowDialog()

            _retResult = baseControl.retResult
            baseControl = Nothing

            dispNextWin(_retResult)

            '新規会員などの可能性があるため、リロード
            ReloadUsers()

            Me.Show()

        Catch ex As Exception

            ' The form may have been hidden for the program, so it is shown again.
            Me.Show()
            MessageBox.Show("例外が発生しました。起動用設定値を確認してください。", "エラー")

        End Try

    End Sub

    ''' <summary>
    ''' Turns a returned command "id" or "id,mode" into the next screen, opens it modally, and
    ''' repeats with that screen's retResult until an empty result ends the chain. Most screens get
    ''' m_stateMode as their only argument; the two H02 entries get 1 and an entry type.
    ''' </summary>
    Public Sub dispNextWin(ByVal nextCmd As String)

        Dim cmdFile As String = String.Empty
        Dim cmdClass As String = String.Empty
        Dim myAssem As System.Reflection.Assembly = Nothing
        Dim baseControl As Z01I01V01.BaseControl = Nothing
        Dim parameters() As Object = Nothing
        Dim strParameters() As String = Nothing

        If nextCmd = "" Then
            Exit Sub
        End If

        Try
            ' "420107M02P01V01,2" sets m_stateMode to "2" and leaves "420107M02P01V01" as the
            ' command for the Select.
            If nextCmd.Contains(",") Then
                strParameters = nextCmd.Split(","c)
                If strParameters.Length > 1 Then
                    '処理モードコードパラメータを取得する
                    m_stateMode = nextCmd.Split(","c)(1)
                End If
                nextCmd = nextCmd.Split(","c)(0)
            End If

            Select Case nextCmd
                Case "420107M02P01V01"
                    cmdFile = "420107M02P01V01.exe"
                    cmdClass = "jp.pelrora.LabelPrintClient.M02P01V01.Frm420107M02P01V01"
                    ReDim parameters(0)
                    parameters(0) = m_stateMode
                Case "420107M03P01V01"
                    cmdFile = "420107M03P01V01.exe"
                    cmdClass = "jp.pelrora.LabelPrintClient.M03P01V01.Frm420107M03P01V01"
                    ReDim parameters(0)
                    parameters(0) = m_stateMode
                Case "420107M04P01V01"
                    cmdFile = "420107M04P01V01.exe"
                    cmdClass = "jp.pelrora.LabelPrintClient.M04P01V01.Frm420107M04P01V01"
                    ReDim parameters(0)
                    parameters(0) = m_stateMode
                Case "420107M12P01V01"
                    cmdFile = "420107M12P01V01.exe"
                    cmdClass = "jp.pelrora.LabelPrintClient.M12P01V01.Frm420107M12P01V01"
                    ReDim parameters(0)
                    parameters(0) = m_stateMode
                Case "420107M01P01V01"
                    cmdFile = "420107M01P01V01.exe"
                    cmdClass = "jp.pelrora.LabelPrintClient.M01P01V01.Frm420107M01P01V01"
                    ReDim parameters(0)
                    parameters(0) = m_stateMode
                Case "420107H02P01V01_01"
                    cmdFile = "420107H02P01V01.exe"
                    cmdClass = "jp.pelrora.LabelPrintClient.H02P01V01.MainForm"
                    ReDim parameters(1)
                    ' The Integer 1 and a two-character entry type are passed. An unset
                    ' EntryType_Yupack or EntryType_Yubian falls back to "01".
                    parameters(0) = 1
                    If Z01I01V01.Configuration.SystemContext.SysInfo.EntryType_Yupack Is Nothing OrElse Z01I01V01.Configuration.SystemContext.SysInfo.EntryType_Yupack.Equals(String.Empty) Then
                        parameters(1) = "01"
                    Else
                        parameters(1) = Z01I01V01.Configuration.SystemContext.SysInfo.EntryType_Yupack
                    End If
                Case "420107H02P01V01_02"
                    cmdFile = "420107H02P01V01.exe"
                    cmdClass = "jp.pelrora.LabelPrintClient.H02P01V01.MainForm"
                    ReDim parameters(1)
                    parameters(0) = 1
                    If Z01I01V01.Configuration.SystemContext.SysInfo.EntryType_Yubian Is Nothing OrElse Z01I01V01.Configuration.SystemContext.SysInfo.EntryType_Yubian.Equals(String.Empty) Then
                        parameters(1) = "01"
                    Else
                        parameters(1) = Z01I01V01.Configuration.SystemContext.SysInfo.EntryType_Yubian
                    End If
                Case "420107M01P02V01"
                    cmdFile = "420107M01P02V01.exe"
                    cmdClass = "jp.pelrora.LabelPrintClient.M01P02V01.Frm420107M01P02V01"
                    ReDim parameters(0)
                    parameters(0) = m_stateMode
            End Select

            'アセンブリ読み込み
            myAssem = System.Reflection.Assembly.LoadFrom(Application.StartupPath & "\" & cmdFile)

            If parameters Is Nothing Then
                baseControl = DirectCast(System.Activator.CreateInstance(myAssem.GetType(cmdClass)), Z01I01V01.BaseControl)
            Else
                baseControl = DirectCast(System.Activator.CreateInstance(myAssem.GetType(cmdClass), parameters), Z01I01V01.BaseControl)
            End If

            baseControl.ShowDialog()
            _retResult = baseControl.retResult
            baseControl = Nothing

            ' The recursion depth grows by one for each chained screen.
            dispNextWin(_retResult)

        Catch ex As Exception

            MessageBox.Show("指定されだメソッド実装ことはありません", "エラー")

        End Try

    End Sub

#End Region

#Region "メニュー公共操作"
    ''' <summary>
    ''' Takes the method name from the clicked control and invokes that public, parameterless method
    ''' of this form by reflection. Close, ShowVersion, Web and OutputInfo (compared in upper case)
    ''' are the only names allowed without a user.
    ''' </summary>
    Private Sub DoAction(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim str_method As String = String.Empty
            If sender.GetType.Equals(GetType(FunctionButton)) Then
                str_method = DirectCast(sender, FunctionButton).Method
            ElseIf sender.GetType.Equals(GetType(ToolStripMenuItemEx)) Then
                str_method = DirectCast(sender, ToolStripMenuItemEx).Method.ToString
            End If

            If (Me.cmbUser.Text = "") AndAlso _
               (Not str_method.ToUpper.Equals("CLOSE")) AndAlso _
               (Not str_method.ToUpper.Equals("SHOWVERSION")) AndAlso _
               (Not str_method.ToUpper.Equals("WEB")) AndAlso _
               (Not str_method.ToUpper.Equals("OUTPUTINFO")) Then

                MessageBox.Show(MessageManger.GetMessage("E0742019019"), "エラー")
                cmbUser.SetFocus()
                Exit Sub
            End If

            ' GetMethod matches the name exactly, with case, against public methods. An unknown
            ' name gives Nothing, and Invoke then throws; that error and any error from the
            ' invoked method both end in the Catch.
            Dim methodInfo As System.Reflection.MethodInfo = Me.GetType().GetMethod(str_method)
            methodInfo.Invoke(Me, Nothing)

        Catch ex As Exception

            MessageBox.Show("例外が発生しました。起動用設定値を確認してください。", "エラー")

        End Try

    End Sub


#End Region

    ''' <summary>
    ''' Created once on first access, with the base name shown, from the assembly of
    ''' My.Resources.Resources, and then cached in resourceMan.
    ''' </summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("jp.pelrora.LabelPrintClient.K01P02V01.Resources", GetType(My.Resources.Resources).Assembly)
                resourceMan = temp
            End If
            Return resourceMan
        End Get
    End Property

    ''' <summary>
    ''' Writes the selected user ID and name into SystemContext, where the entity lookups and
    ''' DeleteRireki read them. lblUserNM shows the ID, not the name. The linkage-feature buttons in
    ''' grp1 and the matching Edit and View items are then shown or hidden again.
    ''' </summary>
    Private Sub cmbUser_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbUser.SelectedIndexChanged
        SystemContext.LoginUserID = Me.cmbUser.SelectedValue.ToString
        SystemContext.LoginUserNM = Me.cmbUser.Text
        lblUserNM.Text = Me.cmbUser.SelectedValue.ToString

        '出荷先発行が有効であることチェック
        Dim b_shukkasaki_hako_yuko As Boolean = False
        If Z01I01V01.Entity.T070MemberHndlngPlcLnkageDic.CheckRecord() Then
            b_shukkasaki_hako_yuko = True
        Else
            b_shukkasaki_hako_yuko = False
        End If

        'R-PS連携が有効であることチェック
        Dim b_R_PS_yuko As Boolean = False
        If Z01I01V01.Entity.T070MemberBchShpLnkageDic.CheckRecord() Then
            b_R_PS_yuko = True
        Else
            b_R_PS_yuko = False
        End If

        '出荷先発行、R-PS連携が無効の場合、ボタンを隠す
        For Each btn As Z01I01V01.Controls.FunctionButton In Me.grp1.Controls
            If btn.Text.Contains("出荷先発行") Then
                btn.Visible = b_shukkasaki_hako_yuko
                btn.Enabled = b_shukkasaki_hako_yuko
            End If

            If btn.Text.Contains("R-PS連携") Then
                btn.Visible = b_R_PS_yuko
                btn.Enabled = b_R_PS_yuko
            End If
        Next

        'grp2のボタンは とりあえず置く、会員環境途中変更する時対応できない

        '編集メニュー
        '出荷先発行が無効の場合、メニューを隠す
        For Each ts As Z01I01V01.Controls.ToolStripMenuItemEx In Me.編集ToolStripMenuItem.DropDownItems
            If ts.Text.Contains("出荷先発行") Then
                ts.Visible = b_shukkasaki_hako_yuko
                ts.Enabled = b_shukkasaki_hako_yuko
            End If

            If ts.Text.Contains("R-PS連携") Then
                ts.Visible = b_R_PS_yuko
                ts.Enabled = b_R_PS_yuko
            End If

        Next

        ' 表示メニュー
        For Each ts As Z01I01V01.Controls.ToolStripMenuItemEx In Me.表示ToolStripMenuItem.DropDownItems
            If ts.Text.Contains("出荷先発行") Then
                ts.Visible = b_shukkasaki_hako_yuko
                ts.Enabled = b_shukkasaki_hako_yuko
            End If

            If ts.Text.Contains("R-PS連携") Then
                ts.Visible = b_R_PS_yuko
                ts.Enabled = b_R_PS_yuko
            End If

        Next


    End Sub

#Region "1 バージョン情報表示"

    ''' <summary>
    ''' The environment flag is passed before the dialog opens, so FrmHelp can read it.
    ''' </summary>
    Public Sub ShowVersion()
        Dim f As New FrmHelp
        f._EnvKbn = _EnvKbn
        f.ShowDialog()

    End Sub

#End Region

#Region "91 システム情報出力"

    ''' <summary>
    ''' OutputSysInfo fills FilePath and LogContent, and an empty FilePath ends the method.
    ''' LogContent is used as a file path for the log and the messages. With _EnvKbn 1 the file is
    ''' only reported; otherwise OK sends it through a WaitingForm. The information file is deleted
    ''' at the end on every path that reaches that step.
    ''' </summary>
    Public Sub OutputInfo()

        FilePath = String.Empty
        Dim LogContent As String = String.Empty

        SystemContext.OutputSysInfo(FilePath, LogContent)
        If FilePath = "" Then
            Exit Sub
        End If

        '処理ログ出力
        If LogContent <> "" Then
            SystemContext.OutputLog(FilePath, LogContent)
        End If

        If _EnvKbn = 1 Then

            '川上の時
            If LogContent <> "" Then
                Dim path As New System.IO.FileInfo(LogContent)
                '情報を表示する
                MessageBox.Show(Z01I01V01.Utility.MessageManger.GetMessage("I0742010217", path.Name), "情報", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            '川下の時
            'ワニング情報を表示する
            Dim btnResult As Boolean = False
            If LogContent <> "" Then
                Dim path As New System.IO.FileInfo(LogContent)
                If MessageBox.Show(Z01I01V01.Utility.MessageManger.GetMessage("I0742010218", path.Name), "情報", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = Windows.Forms.DialogResult.OK Then
                    btnResult = True
                End If
            End If

            If btnResult Then
                'センター連携
                Dim WtForm As New Z01I01V01.WaitingForm(Me)
                If WtForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    '出力された情報ファイルは削除せずセンターに送信（『003-施設状態管理』機能仕様書）

                    '終了メッセジー
                    MessageBox.Show(Z01I01V01.Utility.MessageManger.GetMessage("I0742010205", "システム情報ファイル送信"), "情報", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        End If
        If File.Exists(FilePath) Then
            File.Delete(FilePath)
        End If
    End Sub

    ''' <summary>
    ''' Sends the file at FilePath through SoftwareReq.Request. A ReturnCD other than "0000" shows
    ''' ErrorInfo and returns False, and any exception is shown and also returns False.
    ''' </summary>
    Public Overrides Function ProcessWithWaitingForm(ByVal argWaitingForm As Z01I01V01.WaitingForm) As Boolean

        Try

            Dim dicJyoken As New Hashtable
            Dim strMsg As String = String.Empty
            argWaitingForm.SetMessage("ソフトウェア情報送信中．．．")

            Dim sftRequest As New SoftwareReq

            Dim blnResult As Boolean = sftRequest.Request(FilePath, strMsg, dicJyoken)
            If dicJyoken("ReturnCD") <> "0000" Then
                MessageBox.Show(dicJyoken("ErrorInfo").ToString, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Return False
            End If

        Catch ex As Exception
            MessageBox.Show("処理中にシステムエラーが発生しました。" + vbCrLf + ex.Message, "エラー", MessageBoxButtons.OK)

            Return False
        End Try

        Return True

    End Function

#End Region

    ''' <summary>
    ''' Removes the temp HTML folders first. It asks about data-less deletion only if Close has not
    ''' already done it, and a No cancels the close. Otherwise Application.Exit ends the whole
    ''' application.
    ''' </summary>
    Private Sub Frm420107K01P02V01_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        'HTMLフォルダ削除
        Me.DeleteHtmlDir()

        If Not DataLessDelFlg AndAlso Z01I01V01.Configuration.SystemContext.SysInfo.DataLessFlg = "1" Then
            '明細のない配達予定データ削除
            Dim result As DialogResult

            result = MessageBox.Show(Z01I01V01.Utility.MessageManger.GetMessage("I0742010053"), _
                                     "情報", _
                                     MessageBoxButtons.YesNo, _
                                     MessageBoxIcon.Information)
            If result = DialogResult.Yes Then
                '終了時明細のない配達予定データ削除
                Call DeleteDataLess()
            Else
                e.Cancel = True
                Exit Sub
            End If
        End If
        Application.Exit()

    End Sub

    ''' <summary>
    ''' 利用日数より前の操作履歴データを削除
    ''' </summary>
    Private Sub DeleteRireki()
        Dim intCnt As Integer
        Dim tmpLoginUserID As String = Z01I01V01.Configuration.SystemContext.LoginUserID

        For intCnt = 0 To Me.cmbUser.Items.Count - 1
            Dim tmpUserID As String = Byd.Connection.DBHelper.GetString(Me.cmbUser.Items(intCnt)("login_user_id")).Trim

            If tmpUserID.Equals(String.Empty) Then
                Continue For
            Else
                Z01I01V01.Configuration.SystemContext.LoginUserID = tmpUserID

                'ﾛｸﾞｲﾝﾕｰｻﾞｰの設置する「運賃オプションを常に固定にする」が yes 場合のみ 窓口引受日 更新 チェック
                Dim bnOpt As Boolean = False
                Dim FareRow As DataRow = Z01I01V01.Entity.T070MemberFarDic.GetRowData(Z01I01V01.Configuration.SystemContext.ComMemberID, Z01I01V01.Configuration.SystemContext.ComPcID, Z01I01V01.Configuration.SystemContext.LoginUserID)
                ' bnOpt is True only when the user's fare row exists and opt_fix_dat_kbn is "1".
                ' It adds the acceptance-date condition in the first pass when _EnvKbn is 0.
                If FareRow IsNot Nothing AndAlso Byd.Connection.DBHelper.GetString(FareRow.Item("opt_fix_dat_kbn")).Equals("1") Then
                    bnOpt = True
                End If

                '利用日数
                Dim intHoujiDays As Integer = Z01I01V01.Entity.T070SysControl.GetHoujiDays()
                ' With 30 retention days the cutoff is the current date minus 30 days, and only
                ' rows whose date is strictly earlier are selected.
                Dim HoujiDate As Date = SqlHelper.GetNowDate().AddDays(-1 * intHoujiDays)

                If intHoujiDays > 0 Then
                    Dim intTableNo As Integer
                    ' Three passes, each with its own selection and its own transaction: pass 0
                    ' uses the print date, pass 1 the linked-receive date for rows with
                    ' saki_com_member_id, and pass 2 the linked-send date for rows without it and
                    ' with a linkage code of 1 or 2.
                    For intTableNo = 0 To 2
                        Dim sb As New System.Text.StringBuilder()
                        sb.Append(" AND T070DpcPlnTrxHer_1.com_member_id = " & SqlHelper.GetSqlCharForString(Z01I01V01.Configuration.SystemContext.ComMemberID))
                        sb.Append(" AND T070DpcPlnTrxHer_1.login_group_id = " & SqlHelper.GetSqlCharForString(Z01I01V01.Configuration.SystemContext.LoginGroupID))
                        sb.Append(" AND T070DpcPlnTrxHer_1.login_user_id = " & SqlHelper.GetSqlCharForString(Z01I01V01.Configuration.SystemContext.LoginUserID))
                        '判定
                        '0:配達予定データテーブル
                        '1:配達予定受信依頼テーブル
                        '2:配達予定受信以来蒸処理待ちテーブル
                        Select Case intTableNo
                            Case 0

                                '保管de配達予定受信チェック
                                '出荷先会員IDがない場合
                                '出荷先会員IDがある場合
                                sb.AppendLine("AND (saki_com_member_id IS NULL OR saki_com_member_id = " & SqlHelper.GetSqlCharForString(Z01I01V01.Configuration.SystemContext.ComMemberID) & " ) ")
                                '出荷連携区分
                                If Z01I01V01.Configuration.SystemContext.SysInfo.SQLType = SqlType.Access Then
                                    ' The Access and non-Access branches express the same test,
                                    ' with a NULL syuka_renkei_kbn counted as '0'.
                                    sb.AppendLine("AND IIF(syuka_renkei_kbn IS NULL, '0', syuka_renkei_kbn) NOT IN ('1','2')")
                                Else
                                    sb.AppendLine("AND ISNULL(syuka_renkei_kbn, '0') NOT IN ('1','2')")
                                End If
                                '配達予定データ

                                sb.AppendLine(" AND T070DpcPlnTrxHer_3.okuriprint_ymd IS NOT NULL ")
                                sb.AppendLine(" AND T070DpcPlnTrxHer_3.okuriprint_ymd < " & SqlHelper.GetSqlCharForDate(HoujiDate))

                                If _EnvKbn = 0 Then
                                    sb.AppendLine(" AND T070DpcPlnTrxHer_3.yoyakumake_ymd IS NOT NULL ")

                                    '系統、運賃オプション常に設定の場合
                                    If bnOpt Then
                                        sb.AppendLine(" AND ((T070DpcPlnTrxHer_1.yubin_sbt = '0' ")
                                        sb.AppendLine(" AND T070DpcPlnTrxHer_3.khikiukemake_ymd IS NOT NULL) ")
                                        sb.AppendLine("  OR (T070DpcPlnTrxHer_1.yubin_sbt <> '0')) ")
                                    End If
                                End If

                                Exit Select
                            Case 1

                                '保管de配達予定受信チェック
                                '出荷先会員IDがある場合
                                sb.AppendLine("AND saki_com_member_id IS NOT NULL")
                                '出荷連携区分
                                If Z01I01V01.Configuration.SystemContext.SysInfo.SQLType = SqlType.Access Then
                                    sb.AppendLine("AND IIF(syuka_renkei_kbn IS NULL, '0', syuka_renkei_kbn) NOT IN ('1','2')")
                                Else
                                    sb.AppendLine("AND ISNULL(syuka_renkei_kbn, '0') NOT IN ('1','2')")
                                End If
                                '配達予定データ
                                sb.AppendLine(" AND T070DpcPlnTrxHer_3.saki_renkeijushin_ymd IS NOT NULL ")
                                sb.AppendLine(" AND T070DpcPlnTrxHer_3.saki_renkeijushin_ymd < " & SqlHelper.GetSqlCharForDate(HoujiDate))

                                Exit Select
                            Case 2

                                '保管de配達予定受信チェック
                                '出荷先会員IDがない場合
                                sb.AppendLine("AND saki_com_member_id IS NULL")
                                '出荷連携区分=1:出荷連携配達予定受信依頼,2:SKIT出荷連携パーツの連携ファイルの作成
                                If Z01I01V01.Configuration.SystemContext.SysInfo.SQLType = SqlType.Access Then
                                    sb.AppendLine("AND IIF(syuka_renkei_kbn IS NULL, '0', syuka_renkei_kbn) IN ('1','2')")
                                Else
                                    sb.AppendLine("AND ISNULL(syuka_renkei_kbn, '0') IN ('1','2')")
                                End If
                                '配達予定データ
                                sb.AppendLine(" AND T070DpcPlnTrxHer_3.saki_renkeisoshin_ymd IS NOT NULL ")
                                sb.AppendLine(" AND T070DpcPlnTrxHer_3.saki_renkeisoshin_ymd < " & SqlHelper.GetSqlCharForDate(HoujiDate))

                                Exit Select
                        End Select
                        Dim dt As New DataTable

                        Using dAccess As DataAccess = DataAccess.GetInstance
                            ' 集約前の宛先グループキーを持つ 管理No　を取得する
                            dt = Z01I01V01.Entity.T070DpcPlnTrxHer.GetT070DpcPlnTrxHerData1(dAccess, sb.ToString, String.Empty)
                            dAccess.BeginTransaction()
                            Try

                                ' 管理№を取得
                                Dim strKanriNo() As String = Nothing
                                Dim intIndex As Integer = 0 '配列の添字
                                Dim intLineIndex As Integer = 0 '一行あたりの件数
                                Dim LINE_CNT As Integer = 20  '一行あたりの最大件数
                                Dim intBaseIndex As Integer = 0 '行の添字
                                Dim strDelimit As String = String.Empty '一行区切り文字　","

                                ' The management numbers are quoted and grouped 20 per string. 45
                                ' rows give three strings of 20, 20 and 5 values. 40 rows give
                                ' two, because a new string is only allocated when another row
                                ' arrives.
                                For Each datarow As DataRow In dt.Rows

                                    If intLineIndex = 0 Then
                                        ReDim Preserve strKanriNo(intBaseIndex)
                                        '初期化
                                        strKanriNo(intBaseIndex) = String.Empty
                                        strDelimit = String.Empty
                                    End If

                                    'strDelimit & SqlChar[管理No]を連結する
                                    strKanriNo(intBaseIndex) += strDelimit & SqlHelper.GetSqlCharForString(DBHelper.GetString(datarow("kanri_no")))
                                    ' 区切り文字','
                                    strDelimit = ","
                                    '件数加算
                                    intLineIndex += 1
                                    '最大件数に達したら、次の行へ
                                    If intLineIndex >= LINE_CNT Then
                                        intLineIndex = 0
                                        ' 行の添字加算
                                        intBaseIndex += 1
                                    End If

                                Next

                                ' With no rows the array stays Nothing, and only the empty
                                ' transaction is committed.
                                If Not strKanriNo Is Nothing Then
                                    For i As Integer = 0 To strKanriNo.Length - 1
                                        ' 管理Noをもつデータを物理削除する処理をcallする
                                        PhysicalDelete("T070DpcPlnTrxHer_1", strKanriNo(i), dAccess)
                                        PhysicalDelete("T070DpcPlnTrxHer_2", strKanriNo(i), dAccess)
                                        PhysicalDelete("T070DpcPlnTrxHer_3", strKanriNo(i), dAccess)
                                        PhysicalDelete("T070DpcPlnTrxBDw", strKanriNo(i), dAccess)
                                    Next
                                End If

                                dAccess.Commit()
                            Catch ex As Exception
                                ' A failure is rolled back without a message, and the loop
                                ' continues with the next pass and user.
                                dAccess.Rollback()
                            End Try
                        End Using
                    Next intTableNo
                End If
            End If
        Next intCnt
        Z01I01V01.Configuration.SystemContext.LoginUserID = tmpLoginUserID
    End Sub

    ''' <summary>
    ''' Deletes the rows of one table for the current member and group whose kanri_no is in the
    ''' list. The caller passes values that are already quoted and comma-separated. The query is
    ''' disposed in Finally, and the error is rethrown so the caller can roll back.
    ''' </summary>
    Private Sub PhysicalDelete(ByVal table_nm As String, ByVal kanri_no As String, ByVal dAccess As Byd.Connection.DataAccess)
        Dim sb As New System.Text.StringBuilder
        Dim query As Byd.Connection.PreparedQuery = Nothing
        ' 下記テーブルで物理削除
        sb.AppendLine(" DELETE FROM " & table_nm)
        sb.AppendLine(" WHERE 1=1 ")
        sb.AppendLine(" AND com_member_id = " & SqlHelper.GetSqlCharForString(Z01I01V01.Configuration.SystemContext.ComMemberID))
        sb.AppendLine(" AND login_group_id = " & SqlHelper.GetSqlCharForString(Z01I01V01.Configuration.SystemContext.LoginGroupID))
        sb.AppendLine(" AND kanri_no in (" & kanri_no & ")")

        Try

            query = dAccess.CreatePreparedQuery(sb.ToString)
            query.ExecuteNoQuery()
        Catch ex As Exception
            Throw ex
        Finally
            If query IsNot Nothing Then
                query.Dispose()
                query = Nothing
            End If
        End Try

    End Sub

    ''' <summary>
    ''' 終了時明細のない配達予定データ削除
    ''' </summary>
    Private Sub DeleteDataLess()

        'オープン取得
        Using dataAccess As Byd.Connection.DataAccess = Byd.Connection.DataAccess.GetInstance

            'トランザクション開始
            dataAccess.BeginTransaction()

            ' These DELETE statements carry no WHERE clause, so every row of the five tables is
            ' removed, for every member and group, customer master included. All five run in one
            ' transaction. Any failure rolls all of them back and shows the error.
            Try
                Call PhysicalDelete_PostalPC("T070DpcPlnTrxHer_1", dataAccess)
                Call PhysicalDelete_PostalPC("T070DpcPlnTrxHer_2", dataAccess)
                Call PhysicalDelete_PostalPC("T070DpcPlnTrxHer_3", dataAccess)
                Call PhysicalDelete_PostalPC("T070DpcPlnTrxBDw", dataAccess)
                Call PhysicalDelete_PostalPC("T070CliMst", dataAccess)
                dataAccess.Commit()
            Catch ex As Exception
                dataAccess.Rollback()
                Z01I01V01.Utility.WriteErrLog.WriteErrLog(ex, True)
                Exit Sub
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Follows the same dispose-in-Finally and rethrow pattern as PhysicalDelete, so DeleteDataLess
    ''' can roll back all five tables.
    ''' </summary>
    Private Sub PhysicalDelete_PostalPC(ByVal table_nm As String, ByVal dAccess As Byd.Connection.DataAccess)
        Dim sb As New System.Text.StringBuilder
        Dim query As Byd.Connection.PreparedQuery = Nothing
        ' 下記テーブルで物理削除
        sb.AppendLine(" DELETE FROM " & table_nm)

        Try

            query = dAccess.CreatePreparedQuery(sb.ToString)
            query.ExecuteNoQuery()
        Catch ex As Exception
            Throw ex
        Finally
            If query IsNot Nothing Then
                query.Dispose()
                query = Nothing
            End If
        End Try

    End Sub

    ''' <summary>
    ''' 文字列を一文字ずつ判定し、半角文字を全角に変換する。全角文字と変換できない文字はそのまま
    ''' </summary>
    ''' <param name="argStr"></param>
    ''' <returns></returns>
    Private Function StrConvWide(ByVal argStr As String) As String
        Dim strRet As String = ""
        Dim strChk As String
        Dim CharFlg As Boolean

        For i As Integer = 0 To argStr.Length - 1
            CharFlg = True
            strChk = Mid(argStr, i + 1, 1)

            Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding(932, New System.Text.EncoderExceptionFallback(), New System.Text.DecoderExceptionFallback())
            Try
                Dim targetbyte As Byte() = enc.GetBytes(strChk)
                If targetbyte.Count > 1 Then
                    CharFlg = False
                End If

            Catch ex As Exception
                ' An encoder exception (a character that code page 932 cannot encode) only means
                ' the character is copied unchanged.
                CharFlg = False
            End Try

            If CharFlg Then
                strRet = strRet + StrConv(strChk, VbStrConv.Wide)
            Else
                strRet = strRet + strChk
            End If
        Next
        Return strRet
    End Function

    Private Sub lblUserPage_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Cursor = Cursors.Hand
    End Sub

    ''' <summary>
    ''' Wired to MouseClick in InitializeForm. A left click opens the CONSTANT01 value stored under
    ''' "82" and the current SQL type. Every exception is swallowed, so a missing row or a bad URL
    ''' does nothing.
    ''' </summary>
    Private Sub lblUserPage_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Try
            If e.Button = Windows.Forms.MouseButtons.Left Then
                Dim rowConst As DataRow = Z01I01V01.Entity.T070SigStgMst.FindByPrimaryKey("82", SystemContext.SysInfo.SQLType.ToString())
                If rowConst("CONSTANT01") IsNot Nothing Then
                    Dim url As String = Byd.Connection.DBHelper.GetString(rowConst("CONSTANT01"))
                    Process.Start(url)
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub lblUserPage_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        Cursor = Cursors.Default
    End Sub

    Private Sub lblRiyoKiyakuPage_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Cursor = Cursors.Hand
    End Sub

    ''' <summary>
    ''' Same as the user-page link, but it reads the row stored under "83" and "0"; failures are
    ''' swallowed as well.
    ''' </summary>
    Private Sub lblRiyoKiyakuPage_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Try
            If e.Button = Windows.Forms.MouseButtons.Left Then
                Dim rowConst As DataRow = Z01I01V01.Entity.T070SigStgMst.FindByPrimaryKey("83", "0")
                If rowConst("CONSTANT01") IsNot Nothing Then
                    Dim url As String = Byd.Connection.DBHelper.GetString(rowConst("CONSTANT01"))
                    Process.Start(url)
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub lblRiyoKiyakuPage_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        Cursor = Cursors.Default
    End Sub



End Class
