' Reads every row of table T070GrpLinMst into a new DataTable through a prepared query from the
' shared DataAccess instance.
Imports System.Text
Imports Byd.Connection

Public Class Svc420107K01P02V01
    Public Sub New()
    End Sub
    Public Function GetLoginGroupData(ByVal condition As DataTable) As DataTable
        Dim condition1 As DataRow

        '処理結果用
        Dim dt As DataTable = New DataTable

        condition1 = Nothing
        Dim sql As StringBuilder = New StringBuilder '実行SQL
        Dim paramsQuery As PreparedQuery = Nothing '実行するクエリオブジェクト
        ' An empty condition table leaves condition1 as Nothing, while a Nothing table throws here
        ' on the Rows access.
        If (condition.Rows.Count > 0) Then '検索条件がある場合
            condition1 = condition.Rows(0)
        End If

        'SQL文生成
        sql.Append(" SELECT                                                  ")
        ' With no WHERE clause, every row and column is returned.
        sql.Append(" *                                                       ")
        sql.Append(" FROM T070GrpLinMst                                      ")

        'ここから下はそのまま利用してください。
        'クエリオブジェクト生成とテーブルのフィル
        Try
            paramsQuery = DataAccess.GetInstance.CreatePreparedQuery(sql.ToString)
            paramsQuery.Fill(dt)
        Catch e As System.Exception
            Throw e
        Finally
            ' Running in Finally releases the query even when Fill throws, and the Nothing check
            ' covers a failure inside CreatePreparedQuery.
            If paramsQuery IsNot Nothing Then paramsQuery.Dispose()
        End Try
        ' Returns an empty table when the query finds no rows.
        Return dt
    End Function

End Class
