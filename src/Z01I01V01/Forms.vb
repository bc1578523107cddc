Namespace Z01I01V01

    ''' <summary>A screen of the suite; retResult names the screen to show after it, "" for none.</summary>
    Public Class BaseControl
        Inherits Form

        Public Property retResult As String = ""

    End Class

    ''' <summary>
    ''' Shows a message while its owner's ProcessWithWaitingForm runs, then closes: OK when that
    ''' returned True, Cancel when False.
    ''' </summary>
    Public Class WaitingForm
        Inherits Form

        Private ReadOnly _owner As Forms.BaseSubForm
        Private ReadOnly _switch As String
        Private ReadOnly lblMessage As New Label
        Private ReadOnly btnCancel As New Button

        Public Sub New(ByVal owner As Forms.BaseSubForm)
            Me.New(owner, Nothing)
        End Sub

        Public Sub New(ByVal owner As Forms.BaseSubForm, ByVal switch As String)
            _owner = owner
            _switch = switch
            Text = "処理中"
            ClientSize = New Size(320, 90)
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterScreen
            ControlBox = False
            lblMessage.SetBounds(12, 12, 296, 30)
            btnCancel.SetBounds(220, 52, 88, 26)
            btnCancel.Text = "キャンセル"
            btnCancel.DialogResult = DialogResult.Cancel
            Controls.Add(lblMessage)
            Controls.Add(btnCancel)
        End Sub

        Public Sub SetMessage(ByVal message As String)
            lblMessage.Text = message
            Refresh()
        End Sub

        Public Sub SetCancelButtonEnabled(ByVal enabled As Boolean)
            btnCancel.Enabled = enabled
        End Sub

        Protected Overrides Sub OnShown(ByVal e As EventArgs)
            MyBase.OnShown(e)
            Refresh()
            Dim ok As Boolean
            If _switch Is Nothing Then
                ok = _owner.ProcessWithWaitingForm(Me)
            Else
                ok = _owner.ProcessWithWaitingForm(Me, _switch)
            End If
            DialogResult = If(ok, DialogResult.OK, DialogResult.Cancel)
        End Sub

    End Class

End Namespace

Namespace Z01I01V01.Forms

    ''' <summary>Base of the suite's windows: Initialize, then InitializeForm, run when the form loads.</summary>
    Public Class BaseSubForm
        Inherits BaseControl

        Protected Overridable Sub Initialize()
        End Sub

        Protected Overridable Sub InitializeForm()
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            Initialize()
            InitializeForm()
            MyBase.OnLoad(e)
        End Sub

        Private _closing As Boolean

        ''' <summary>
        ''' FormClosing is raised once at a time: Mono's Application.Exit, called from a FormClosing
        ''' handler, raises it again on the same form and would recurse without end.
        ''' </summary>
        Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
            If _closing Then Return
            _closing = True
            Try
                MyBase.OnFormClosing(e)
            Finally
                _closing = False
            End Try
        End Sub

        Public Overridable Function ProcessWithWaitingForm(ByVal argWaitingForm As WaitingForm) As Boolean
            Return True
        End Function

        Public Overridable Function ProcessWithWaitingForm(ByVal argWaitingForm As WaitingForm, ByVal switch As String) As Boolean
            Return True
        End Function

    End Class

End Namespace
