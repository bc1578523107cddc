Imports System.IO
Imports System.Xml
Imports Byd.Connection

Namespace Z01I01V01.Configuration

    ''' <summary>
    ''' The installation and the session: settings from Configuration\Settings.xml beside the exe,
    ''' the member, PC and group they name, and the current user.
    ''' </summary>
    Public Class SystemContext

        ''' <summary>
        ''' Initialize picks the value from whether the running process is 64-bit, not from the
        ''' operating system.
        ''' </summary>
        Public Enum CPUMode
            CPUMode_X86
            CPUMode_X64
        End Enum

        ''' <summary>
        ''' One instance is built by Initialize and published through SysInfo only after every setup
        ''' step has succeeded.
        ''' </summary>
        Public Class SystemInfo
            Public Property SQLType As Integer
            Public Property DataSource As String
            Public Property DataLessFlg As String
            Public Property HomePageUrl As String
            Public Property EntryType_Yupack As String
            Public Property EntryType_Yubian As String
            Public Property CenterUrl As String
            Public Property CPUMode As SystemContext.CPUMode
        End Class

        ''' <summary>
        ''' Stays Nothing until Initialize succeeds, and Initialize also uses it as its already-done
        ''' flag. Members such as OutputSysInfo that read SysInfo.CPUMode fail while it is Nothing.
        ''' </summary>
        Public Shared Property SysInfo As SystemInfo
        ''' <summary>
        ''' Initialize fills ComMemberID, ComPcID and LoginGroupID from Settings.xml and
        ''' LoginGroupNM from the database; nothing in this class sets LoginUserID or LoginUserNM.
        ''' </summary>
        Public Shared Property ComMemberID As String = String.Empty
        Public Shared Property ComPcID As String = String.Empty
        Public Shared Property LoginGroupID As String = String.Empty
        Public Shared Property LoginGroupNM As String = String.Empty
        Public Shared Property LoginUserID As String = String.Empty
        Public Shared Property LoginUserNM As String = String.Empty
        ''' <summary>
        ''' True only when the trimmed AddressExcludeFlg setting is exactly "1"; "0", "true" or a
        ''' missing element all give False.
        ''' </summary>
        Public Shared Property AddressExcludeFlg As Boolean

        ''' <summary>
        ''' Reads the settings once a process. The database file is laid from Database\LabelPrintClient.sql
        ''' when it does not exist yet.
        ''' </summary>
        Public Shared Function Initialize() As Boolean
            ' SysInfo is assigned last, so a failed call leaves it Nothing and the next call tries
            ' again. The shared IDs assigned before the failure keep their values.
            If SysInfo IsNot Nothing Then Return True
            Try
                Dim xml As New XmlDocument
                xml.Load(Path.Combine(Application.StartupPath, "Configuration", "Settings.xml"))
                ' Reads the first child element of the root with that name and trims its text. A
                ' missing element gives "" instead of Nothing, so later calls such as Equals never
                ' meet a null.
                Dim setting As Func(Of String, String) = Function(name) If(xml.DocumentElement(name) Is Nothing, String.Empty, xml.DocumentElement(name).InnerText.Trim())

                Dim info As New SystemInfo
                ' A missing or non-numeric SQLType makes CInt throw; the catch below turns that
                ' into a False result.
                info.SQLType = CInt(setting("SQLType"))
                ' A relative DataSource such as "Data\lpc.db" lands under the exe folder; a rooted
                ' path replaces the folder entirely.
                info.DataSource = Path.Combine(Application.StartupPath, setting("DataSource"))
                info.DataLessFlg = setting("DataLessFlg")
                info.HomePageUrl = setting("HomePageUrl")
                info.EntryType_Yupack = setting("EntryType_Yupack")
                info.EntryType_Yubian = setting("EntryType_Yubian")
                info.CenterUrl = setting("CenterUrl")
                info.CPUMode = If(Environment.Is64BitProcess, CPUMode.CPUMode_X64, CPUMode.CPUMode_X86)
                ComMemberID = setting("ComMemberID")
                ComPcID = setting("ComPcID")
                LoginGroupID = setting("LoginGroupID")
                AddressExcludeFlg = setting("AddressExcludeFlg").Equals("1")

                ' This must be set before the first GetInstance, because the shared connection is
                ' opened with whatever string is here at that moment.
                DataAccess.ConnectionString = "Data Source=" & info.DataSource & ";Version=3"
                ' Existence is checked before GetInstance opens the connection, since opening is
                ' what creates the empty file; the whole script then runs as one command.
                If Not File.Exists(info.DataSource) Then
                    Using query As PreparedQuery = DataAccess.GetInstance.CreatePreparedQuery(File.ReadAllText(Path.Combine(Application.StartupPath, "Database", "LabelPrintClient.sql")))
                        query.ExecuteNoQuery()
                    End Using
                End If

                ' Runs only after the schema is in place. When no group row matches, LoginGroupNM
                ' keeps its earlier value, which is "" at start.
                Dim group As DataTable = Entity.Query.Fill("SELECT login_group_nm FROM T070GrpLinMst WHERE login_group_id = @p0", LoginGroupID)
                If group.Rows.Count > 0 Then LoginGroupNM = DBHelper.GetString(group.Rows(0)("login_group_nm"))
                SysInfo = info
                Return True
            Catch ex As Exception
                ' Passes True so the user sees why startup failed, and returns False to the
                ' caller.
                Utility.WriteErrLog.WriteErrLog(ex, True)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Writes the system information to a temporary file (path) and names the file that keeps
        ''' it (log); both stay empty when the information can't be written.
        ''' </summary>
        Public Shared Sub OutputSysInfo(ByRef path As String, ByRef log As String)
            Try
                Dim text As New System.Text.StringBuilder
                text.AppendLine("[SystemInfo] " & Now.ToString("yyyy/MM/dd HH:mm:ss"))
                text.AppendLine("Folder=" & Application.StartupPath)
                text.AppendLine("ComMemberID=" & ComMemberID)
                text.AppendLine("ComPcID=" & ComPcID)
                text.AppendLine("LoginGroupID=" & LoginGroupID)
                text.AppendLine("CPUMode=" & SysInfo.CPUMode.ToString())
                text.AppendLine("OS=" & Environment.OSVersion.ToString())
                ' Writes one line per version row, for example "Version06=<table_name_jp>
                ' <update_ver>"; null columns become empty text.
                For Each row As DataRow In Entity.T070VerInf.GetMasterVer(New String() {"01", "02", "06"}, String.Empty).Rows
                    text.AppendLine("Version" & DBHelper.GetString(row("ver_kbn")) & "=" & DBHelper.GetString(row("table_name_jp")) & " " & DBHelper.GetString(row("update_ver")))
                Next
                text.AppendLine("[Settings]")
                ' The settings file is appended verbatim, after the [Settings] line.
                text.AppendLine(File.ReadAllText(IO.Path.Combine(Application.StartupPath, "Configuration", "Settings.xml")))

                Dim stamp As String = Now.ToString("yyyyMMddHHmmss")
                ' The name is SysInfo_<ComMemberID>_<yyyyMMddHHmmss>.txt in the user's temp
                ' folder, so two calls within the same second write the same file.
                Dim tempPath As String = IO.Path.Combine(IO.Path.GetTempPath(), "SysInfo_" & ComMemberID & "_" & stamp & ".txt")
                File.WriteAllText(tempPath, text.ToString())
                path = tempPath
                ' Only a path is computed here; nothing is written under the SysInfo folder until
                ' OutputLog copies the file there.
                log = IO.Path.Combine(Application.StartupPath, "SysInfo", IO.Path.GetFileName(tempPath))
            Catch ex As Exception
                Utility.WriteErrLog.WriteErrLog(ex, False)
                path = String.Empty
                log = String.Empty
            End Try
        End Sub

        ''' <summary>Keeps the information file at path in the output file log.</summary>
        Public Shared Sub OutputLog(ByVal path As String, ByVal log As String)
            ' Creates the SysInfo folder when missing and overwrites a file of the same name.
            ' Unlike OutputSysInfo, it lets I/O exceptions reach the caller.
            Directory.CreateDirectory(IO.Path.GetDirectoryName(log))
            File.Copy(path, log, True)
        End Sub

    End Class

End Namespace
