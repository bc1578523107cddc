' Stand-in for one program of the suite that the start menu starts (420107M02P01V01), which is
' not part of this start menu. It shows the mode it got and ends with or without a next screen.
Public Class Frm420107M02P01V01
    Inherits jp.pelrora.LabelPrintClient.Z01I01V01.BaseControl

    Private ReadOnly lblMode As New Label
    Private WithEvents btnNext As New Button
    Private WithEvents btnEnd As New Button
    Private ReadOnly _mode As String

    Public Sub New(ByVal mode As String)
        _mode = mode
        Text = "420107M02P01V01"
        Name = "Frm420107M02P01V01"
        ClientSize = New Size(300, 110)
        StartPosition = FormStartPosition.CenterScreen
        lblMode.SetBounds(12, 12, 276, 40)
        lblMode.Text = "モード：" & mode
        btnNext.SetBounds(12, 64, 130, 32)
        btnNext.Text = "次の画面へ"
        btnEnd.SetBounds(158, 64, 130, 32)
        btnEnd.Text = "終了"
        Controls.AddRange(New Control() {lblMode, btnNext, btnEnd})
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNext.Click
        retResult = "420107M02P01V01," & (CInt(_mode) + 1).ToString()
        Close()
    End Sub

    Private Sub btnEnd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEnd.Click
        retResult = ""
        Close()
    End Sub

    Public Shared Sub Main(ByVal args As String())
        Application.Run(New Frm420107M02P01V01(If(args.Length > 0, args(0), "0")))
    End Sub

End Class
