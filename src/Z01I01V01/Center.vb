Imports System.IO
Imports System.Net
Imports System.Text
Imports Byd.Connection
Imports jp.pelrora.LabelPrintClient.Z01I01V01.Configuration

Namespace Z01I01V01.Biz

    Public Class BizCommon

        ''' <summary>
        ''' Copies the database file into conditions("backup_path") (relative to the exe's folder when
        ''' not rooted) as &lt;name&gt;_&lt;kind&gt;_yyyyMMddHHmmss&lt;ext&gt;, connections closed first.
        ''' </summary>
        Public Shared Function BackUpDatabase(ByVal conditions As Hashtable, ByVal kind As String) As String
            Dim folder As String = Path.Combine(Application.StartupPath, conditions("backup_path").ToString())
            Directory.CreateDirectory(folder)
            Dim source As String = SystemContext.SysInfo.DataSource
            Dim target As String = Path.Combine(folder, Path.GetFileNameWithoutExtension(source) & "_" & kind & "_" & Now.ToString("yyyyMMddHHmmss") & Path.GetExtension(source))
            DataAccess.CloseAll()
            File.Copy(source, target, True)
            Return target
        End Function

    End Class

End Namespace

Namespace CenterInterface

    ''' <summary>Sends a software information file to the center (CenterUrl + "software").</summary>
    Public Class SoftwareReq

        ''' <summary>
        ''' result gets the center's "ReturnCD" and "ErrorInfo"; message gets ErrorInfo. True when the
        ''' center answered "0000".
        ''' </summary>
        Public Function Request(ByVal path As String, ByRef message As String, ByRef result As Hashtable) As Boolean
            Using client As New WebClient
                client.Encoding = Encoding.UTF8
                client.Headers("X-File-Name") = Uri.EscapeDataString(IO.Path.GetFileName(path))
                Dim answer As String = Encoding.UTF8.GetString(client.UploadData(SystemContext.SysInfo.CenterUrl & "software", File.ReadAllBytes(path)))
                For Each line As String In answer.Split(New String() {vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                    Dim pair As String() = line.Split(New Char() {"="c}, 2)
                    If pair.Length = 2 Then result(pair(0)) = pair(1)
                Next
            End Using
            message = CStr(If(result("ErrorInfo"), String.Empty))
            Return "0000".Equals(result("ReturnCD"))
        End Function

    End Class

End Namespace

Namespace Z02I01V01

    Public Class CenterServiceAction

        ''' <summary>
        ''' Asks the center for the newest version, tells the user whether it is newer than the one
        ''' installed, and records the check (T070VerInf "AC").
        ''' </summary>
        Public Shared Sub VersionCheck2()
            Dim newest As String
            Try
                Using client As New WebClient
                    newest = client.DownloadString(SystemContext.SysInfo.CenterUrl & "version").Trim()
                End Using
            Catch ex As WebException
                MessageBox.Show("センターに接続できませんでした。" & vbCrLf & ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End Try

            Dim installed As String = String.Empty
            Dim dt As DataTable = Z01I01V01.Entity.T070VerInf.GetMasterVer(New String() {"06"}, String.Empty)
            If dt.Rows.Count > 0 Then installed = DBHelper.GetString(dt.Rows(0)("update_ver"))
            Z01I01V01.Entity.T070VerInf.UpdVersionCheck(SqlHelper.GetNowDate(), newest)

            If New Version(newest) > New Version(installed) Then
                MessageBox.Show("最新版 Ver." & newest & " があります。（ご利用中：Ver." & installed & "）" & vbCrLf & "アップデートしてください。", "情報", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("ご利用中の Ver." & installed & " は最新版です。", "情報", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End Sub

    End Class

End Namespace
