' Stand-in for the outside address engine that codes an address to its JIS address code, which
' can't be had here. It knows the 47 prefectures only: the code is the prefecture's code followed
' by nine zeros (11 digits), empty when the address starts with no prefecture.
Public Class ShrJisEngine

    Private Shared ReadOnly Prefectures As String() = {
        "北海道", "青森県", "岩手県", "宮城県", "秋田県", "山形県", "福島県", "茨城県", "栃木県", "群馬県",
        "埼玉県", "千葉県", "東京都", "神奈川県", "新潟県", "富山県", "石川県", "福井県", "山梨県", "長野県",
        "岐阜県", "静岡県", "愛知県", "三重県", "滋賀県", "京都府", "大阪府", "兵庫県", "奈良県", "和歌山県",
        "鳥取県", "島根県", "岡山県", "広島県", "山口県", "徳島県", "香川県", "愛媛県", "高知県", "福岡県",
        "佐賀県", "長崎県", "熊本県", "大分県", "宮崎県", "鹿児島県", "沖縄県"}

    Private Shared _started As Boolean

    ''' <summary>Starts the engine: 0, or -1 on failure.</summary>
    Public Shared Function InitJis() As Integer
        _started = True
        Return 0
    End Function

    ''' <summary>Codes the joined address; the phone number is not used by this stand-in.</summary>
    Public Shared Function GetJis(ByVal tel As String, ByVal adr1 As String, ByVal adr2 As String, ByVal adr3 As String, ByRef jis As String) As Integer
        jis = String.Empty
        If Not _started Then Return -1
        Dim address As String = (adr1 & adr2 & adr3).Trim()
        For i As Integer = 0 To Prefectures.Length - 1
            If address.StartsWith(Prefectures(i)) Then
                jis = (i + 1).ToString("00") & "000000000"
                Return 0
            End If
        Next
        Return 1
    End Function

    Public Shared Sub FinJis()
    End Sub

    Public Shared Sub EndJis()
        _started = False
    End Sub

End Class
