Imports Byd.Connection
Imports jp.pelrora.LabelPrintClient.Z01I01V01.Configuration

Namespace Z01I01V01.Entity

    ''' <summary>Runs new SQL with its values as parameters @p0, @p1, …</summary>
    Friend Module Query

        Friend Function Fill(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
            Return Fill(DataAccess.GetInstance, sql, values)
        End Function

        Friend Function Fill(ByVal dAccess As DataAccess, ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
            Dim dt As New DataTable
            Using query As PreparedQuery = Prepare(If(dAccess, DataAccess.GetInstance), sql, values)
                query.Fill(dt)
            End Using
            Return dt
        End Function

        Friend Function Execute(ByVal sql As String, ByVal ParamArray values() As Object) As Integer
            Using query As PreparedQuery = Prepare(DataAccess.GetInstance, sql, values)
                Return query.ExecuteNoQuery()
            End Using
        End Function

        Private Function Prepare(ByVal dAccess As DataAccess, ByVal sql As String, ByVal values() As Object) As PreparedQuery
            Dim query As PreparedQuery = dAccess.CreatePreparedQuery(sql)
            For i As Integer = 0 To values.Length - 1
                query.AddParameter("@p" & i, values(i))
            Next
            Return query
        End Function

        ''' <summary>The first row, or Nothing.</summary>
        Friend Function FirstRow(ByVal dt As DataTable) As DataRow
            If dt.Rows.Count = 0 Then Return Nothing
            Return dt.Rows(0)
        End Function

    End Module

    Public Class T070UsrLinMst

        ''' <summary>Every user of the login group.</summary>
        Public Shared Function GetUserLinMstData() As DataTable
            Return Fill("SELECT login_user_id, login_user_name FROM T070UsrLinMst WHERE login_group_id = @p0 ORDER BY login_user_id", SystemContext.LoginGroupID)
        End Function

        ''' <summary>The current user's row.</summary>
        Public Shared Function FindByPrimaryKey() As DataRow
            Return FirstRow(Fill("SELECT * FROM T070UsrLinMst WHERE login_group_id = @p0 AND login_user_id = @p1", SystemContext.LoginGroupID, SystemContext.LoginUserID))
        End Function

    End Class

    Public Class T070MemberDic

        ''' <summary>The entry of the current member.</summary>
        Public Shared Function GetCurrentComMemberInfo() As DataRow
            Return FirstRow(Fill("SELECT * FROM T070MemberDic WHERE com_member_id = @p0", SystemContext.ComMemberID))
        End Function

        ''' <summary>The entry this PC had before, under another member number: the newest one.</summary>
        Public Shared Function GetCurrentComMemberInfoPrev() As DataRow
            Return FirstRow(Fill("SELECT * FROM T070MemberDic WHERE com_pc_id = @p0 AND com_member_id <> @p1 ORDER BY upd_ymd DESC LIMIT 1", SystemContext.ComPcID, SystemContext.ComMemberID))
        End Function

    End Class

    Public Class T070MemberLinDic

        Public Shared Function GetMemberLinDic(ByVal com_member_id As String, ByVal com_pc_id As String, ByVal login_user_id As String) As DataRow
            Return FirstRow(Fill("SELECT * FROM T070MemberLinDic WHERE com_member_id = @p0 AND com_pc_id = @p1 AND login_user_id = @p2", com_member_id, com_pc_id, login_user_id))
        End Function

    End Class

    Public Class T070MemberFarDic

        Public Shared Function GetRowData(ByVal com_member_id As String, ByVal com_pc_id As String, ByVal login_user_id As String) As DataRow
            Return FirstRow(Fill("SELECT * FROM T070MemberFarDic WHERE com_member_id = @p0 AND com_pc_id = @p1 AND login_user_id = @p2", com_member_id, com_pc_id, login_user_id))
        End Function

    End Class

    ''' <summary>R-PS連携 (branch shipping linkage) of the current member.</summary>
    Public Class T070MemberBchShpLnkageDic

        Public Shared Function CheckRecord() As Boolean
            Return Fill("SELECT com_member_id FROM T070MemberBchShpLnkageDic WHERE com_member_id = @p0", SystemContext.ComMemberID).Rows.Count > 0
        End Function

    End Class

    ''' <summary>出荷先発行 (handling place linkage) of the current member.</summary>
    Public Class T070MemberHndlngPlcLnkageDic

        Public Shared Function CheckRecord() As Boolean
            Return Fill("SELECT com_member_id FROM T070MemberHndlngPlcLnkageDic WHERE com_member_id = @p0", SystemContext.ComMemberID).Rows.Count > 0
        End Function

    End Class

    Public Class T070MstBkupRestore

        ''' <summary>The backup settings of the current member.</summary>
        Public Shared Function FindByPrimaryKey() As DataRow
            Return FirstRow(Fill("SELECT * FROM T070MstBkupRestore WHERE com_member_id = @p0", SystemContext.ComMemberID))
        End Function

    End Class

    Public Class T070CliMst

        Public Shared Function GetKokyakuData(ByVal kokyaku_key_cd As String, ByVal del_flg As String, ByVal dAccess As DataAccess) As DataTable
            Return Fill(dAccess, "SELECT * FROM T070CliMst WHERE kokyaku_key_cd = @p0 AND del_flg = @p1", kokyaku_key_cd, del_flg)
        End Function

    End Class

    Public Class T070CodMst

        Public Shared Function FindByPrimaryKey(ByVal code_kbn As String, ByVal code As String) As DataRow
            Return FirstRow(Fill("SELECT * FROM T070CodMst WHERE code_kbn = @p0 AND code = @p1", code_kbn, code))
        End Function

    End Class

    Public Class T070DpcPlnTrxHer

        ''' <summary>
        ''' The management numbers of the delivery rows (T070DpcPlnTrxHer_1 joined with _3) that meet
        ''' the caller's conditions (SQL starting with AND), in the given order.
        ''' </summary>
        Public Shared Function GetT070DpcPlnTrxHerData1(ByVal dAccess As DataAccess, ByVal conditions As String, ByVal orderBy As String) As DataTable
            Dim sql As String = "SELECT DISTINCT T070DpcPlnTrxHer_1.kanri_no FROM T070DpcPlnTrxHer_1" &
                " INNER JOIN T070DpcPlnTrxHer_3 ON T070DpcPlnTrxHer_3.com_member_id = T070DpcPlnTrxHer_1.com_member_id" &
                " AND T070DpcPlnTrxHer_3.login_group_id = T070DpcPlnTrxHer_1.login_group_id" &
                " AND T070DpcPlnTrxHer_3.kanri_no = T070DpcPlnTrxHer_1.kanri_no" &
                " WHERE 1=1 " & conditions &
                If(String.IsNullOrEmpty(orderBy), " ORDER BY T070DpcPlnTrxHer_1.kanri_no", " ORDER BY " & orderBy)
            Return Fill(dAccess, sql)
        End Function

    End Class

    Public Class T070MenuSetting

        ''' <summary>The rows of a menu level; a blank menu id takes every menu of that level.</summary>
        Public Shared Function GetMenuButtonData(ByVal menu_level As String, ByVal menu_id As String) As DataTable
            Return Fill("SELECT * FROM T070MenuSetting WHERE menu_level = @p0 AND (@p1 = '' OR menu_id = @p1) ORDER BY object_kbn, menu_kbn, sort", menu_level, menu_id)
        End Function

    End Class

    Public Class T070SysControl

        ''' <summary>The days the operation history is kept.</summary>
        Public Shared Function GetHoujiDays() As Integer
            Dim row As DataRow = FirstRow(Fill("SELECT houji_days FROM T070SysControl"))
            If row Is Nothing Then Return 0
            Return DBHelper.GetInt(row("houji_days"))
        End Function

    End Class

    Public Class T070SigStgMst

        Public Shared Function FindByPrimaryKey(ByVal constant_cd As String, ByVal constant_kbn As String) As DataRow
            Return FirstRow(Fill("SELECT * FROM T070SigStgMst WHERE constant_cd = @p0 AND constant_kbn = @p1", constant_cd, constant_kbn))
        End Function

    End Class

    ''' <summary>
    ''' Version rows: "01" and "02" the masters, "06" the software (new_ver the newest the center
    ''' named), "AC" the date of the last check with the center.
    ''' </summary>
    Public Class T070VerInf

        ''' <summary>The rows of the given kinds that meet the caller's conditions (SQL starting with AND).</summary>
        Public Shared Function GetMasterVer(ByVal ver_kbn() As String, ByVal conditions As String) As DataTable
            Dim names As New List(Of String)
            For i As Integer = 0 To ver_kbn.Length - 1
                names.Add("@p" & i)
            Next
            Return Fill("SELECT * FROM T070VerInf WHERE ver_kbn IN (" & String.Join(",", names) & ") " & conditions & " ORDER BY ver_kbn", ver_kbn)
        End Function

        ''' <summary>Raises the software version to the newest one the center named.</summary>
        Public Shared Sub Upd01UpdateVer()
            Execute("UPDATE T070VerInf SET update_ver = new_ver WHERE ver_kbn = '06' AND IFNULL(new_ver, '') <> ''")
        End Sub

        ''' <summary>Records a check with the center: its time (yyyyMMddHHmmss) and the newest version.</summary>
        Public Shared Sub UpdVersionCheck(ByVal checkDate As Date, ByVal newVer As String)
            Execute("UPDATE T070VerInf SET new_ver = @p0 WHERE ver_kbn = '06'", newVer)
            If Execute("UPDATE T070VerInf SET before_check_date = @p0 WHERE ver_kbn = 'AC'", checkDate.ToString("yyyyMMddHHmmss")) = 0 Then
                Execute("INSERT INTO T070VerInf (ver_kbn, table_name_jp, before_check_date) VALUES ('AC', '前回バージョンチェック日', @p0)", checkDate.ToString("yyyyMMddHHmmss"))
            End If
        End Sub

    End Class

End Namespace
