Imports System.IO
Imports System.Text

Namespace Z01I01V01.Utility

    Public Class MessageManger

        ''' <summary>
        ''' Maps message ids to format strings; {0} placeholders are filled by GetMessage.
        ''' </summary>
        Private Shared ReadOnly Messages As New Dictionary(Of String, String) From {
            {"E0742019019", "ユーザーを選択してください。"},
            {"I0742010019", "{0}を更新します。アップデート後、ソフトウェアを再起動します。"},
            {"I0742010028", "{0}を実行します。よろしいですか？"},
            {"I0742010053", "明細のない配達予定データを削除して終了します。よろしいですか？"},
            {"I0742010205", "{0}が完了しました。"},
            {"I0742010217", "システム情報を出力しました。" & vbCrLf & "ファイル名：{0}"},
            {"I0742010218", "システム情報を出力しました。" & vbCrLf & "ファイル名：{0}" & vbCrLf & "センターへ送信します。よろしいですか？"}}

        Public Shared Function GetMessage(ByVal id As String, ByVal ParamArray args() As Object) As String
            ' An id that is not in the table throws KeyNotFoundException. Extra args beyond the
            ' placeholders are ignored, while a {0} with no args throws FormatException.
            Return String.Format(Messages(id), args)
        End Function

    End Class

    Public Class Core

        Public Shared Function ReplaceNullValueAsString(ByVal value As Object, ByVal replacement As String) As String
            ' Nothing and DBNull both give the replacement; any other value gives its ToString.
            If value Is Nothing OrElse IsDBNull(value) Then Return replacement
            Return value.ToString()
        End Function

        Public Shared Function ReplaceNullValueAsLong(ByVal value As Object, ByVal replacement As Long) As Long
            ' Blank or whitespace text also gives the replacement. Other text goes through CLng,
            ' which rounds "2.5" to 2 (banker's rounding) and throws on non-numeric text.
            If value Is Nothing OrElse IsDBNull(value) OrElse value.ToString().Trim() = String.Empty Then Return replacement
            Return CLng(value)
        End Function

        Public Shared Function IsNullOrWhiteSpace(ByVal value As String) As Boolean
            Return String.IsNullOrWhiteSpace(value)
        End Function

    End Class

    Public Class WriteErrLog

        ''' <summary>Appends the error to Log\Error.log beside the exe, and shows it when show is True.</summary>
        Public Shared Sub WriteErrLog(ByVal ex As Exception, ByVal show As Boolean)
            ' Failures while writing the log are swallowed, so logging never replaces the original
            ' exception. The message box still appears when show is True.
            Try
                Dim folder As String = Path.Combine(Application.StartupPath, "Log")
                Directory.CreateDirectory(folder)
                ' Each entry is the timestamp followed by ex.ToString, which includes the stack
                ' trace, so one entry can span several lines.
                File.AppendAllText(Path.Combine(folder, "Error.log"), Now.ToString("yyyy/MM/dd HH:mm:ss") & " " & ex.ToString() & Environment.NewLine)
            Catch
            End Try
            If show Then MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Sub

    End Class

    ''' <summary>A string measured in the bytes of its encoding (Shift_JIS unless given).</summary>
    Public Class LpcString

        Private ReadOnly _encoding As Encoding

        Public ReadOnly Property Text As String

        Public Sub New(ByVal text As String, ByVal encoding As Encoding)
            ' Nothing is stored as "", so the byte counts below never meet a null Text.
            Me.Text = If(text, String.Empty)
            _encoding = encoding
        End Sub

        Public Shared Widening Operator CType(ByVal text As String) As LpcString
            ' A plain String converts implicitly using code page 932 (Shift_JIS), where most
            ' full-width characters take 2 bytes.
            Return New LpcString(text, Encoding.GetEncoding(932))
        End Operator

        Public ReadOnly Property LpcLength As Integer
            Get
                ' Counts bytes, not characters: "あa" under code page 932 gives 2 + 1 = 3.
                Return _encoding.GetByteCount(Text)
            End Get
        End Property

        ''' <summary>The text after its first startByte bytes.</summary>
        Public Function substringB(ByVal startByte As Integer) As String
            ' With "あa" under code page 932, startByte 2 gives "a", and 3 or more gives "". A
            ' negative startByte makes GetString throw.
            Dim bytes As Byte() = _encoding.GetBytes(Text)
            If startByte >= bytes.Length Then Return String.Empty
            Return _encoding.GetString(bytes, startByte, bytes.Length - startByte)
        End Function

    End Class

End Namespace
