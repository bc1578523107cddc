Namespace Z01I01V01

    Public Class KeyMap

        ''' <summary>"Ctrl", "Shift", "Alt", a letter or a key name such as "F5"; "" is no key.</summary>
        Public Shared Function GetKeyCode(ByVal name As String) As Keys
            Select Case name.Trim().ToUpper()
                Case ""
                    Return Keys.None
                Case "CTRL"
                    Return Keys.Control
                Case "SHIFT"
                    Return Keys.Shift
                Case "ALT"
                    Return Keys.Alt
            End Select
            Return CType([Enum].Parse(GetType(Keys), name.Trim(), True), Keys)
        End Function

    End Class

    ''' <summary>Watches the shipping-destination receive; ExecuteExists is True only while one runs.</summary>
    Public Class SubKanshiMsgForm

        Private Shared _executing As Integer

        Public Shared ReadOnly Property ExecuteExists As Boolean
            Get
                Return Threading.Volatile.Read(_executing) > 0
            End Get
        End Property

        ''' <summary>Runs a shipping-destination receive; ExecuteExists is True until it ends.</summary>
        Public Shared Sub Execute(ByVal receive As Action)
            Threading.Interlocked.Increment(_executing)
            Try
                receive()
            Finally
                Threading.Interlocked.Decrement(_executing)
            End Try
        End Sub

    End Class

    ''' <summary>Bridge to the outside address engine.</summary>
    Public Class SearchJisBridge

        Public Shared Function ShrJIS_InitJis() As Integer
            Return ShrJis.ShrJisEngine.InitJis()
        End Function

        Public Shared Function ShrJIS_GetJis(ByVal tel As String, ByVal adr1 As String, ByVal adr2 As String, ByVal adr3 As String, ByRef jis As String) As Integer
            Return ShrJis.ShrJisEngine.GetJis(tel, adr1, adr2, adr3, jis)
        End Function

        Public Shared Sub ShrJIS_FinJis()
            ShrJis.ShrJisEngine.FinJis()
        End Sub

        Public Shared Sub ShrJIS_EndJis()
            ShrJis.ShrJisEngine.EndJis()
        End Sub

    End Class

End Namespace
