Imports System.ComponentModel

Namespace Z01I01V01.Controls

    Public Class LabelEx
        Inherits Label
        Implements ISupportInitialize

        Public Property Group As String
        Public Property GuideText As String
        Public Property Value As String

        ''' <summary>
        ''' BeginInit and EndInit are empty. The class implements ISupportInitialize only so that
        ''' callers can bracket property setup with these two calls, and the calls change nothing.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

    Public Class DropDown
        Inherits ComboBox

        Public Property BgColor As Color
        Public Property FocusColor As Color
        Public Property CanCustomize As Boolean
        Public Property Group As String
        Public Property GuideText As String
        Public Property IsRequired As Boolean
        Public Property KBN_NAME As String
        Public Property Value As String

        ''' <summary>
        ''' Wraps Control.Focus and discards the Boolean it returns, so callers cannot tell whether
        ''' focus was actually taken.
        ''' </summary>
        Public Sub SetFocus()
            Focus()
        End Sub

    End Class

    ''' <summary>A menu button: Method is the program id, target level or method name; Assembly the class or menu id.</summary>
    Public Class FunctionButton
        Inherits Button

        ''' <summary>
        ''' All three default to "" rather than Nothing, so readers can compare or concatenate them
        ''' without a null check.
        ''' </summary>
        Public Property Method As String = ""
        Public Property Assembly As String = ""
        Public Property Parameter As String = ""

    End Class

    Public Class ToolStripMenuItemEx
        Inherits ToolStripMenuItem

        ''' <summary>
        ''' These are the same three empty-default strings as on FunctionButton, so a menu item can
        ''' carry the same ids as a button.
        ''' </summary>
        Public Property Method As String = ""
        Public Property Assembly As String = ""
        Public Property Parameter As String = ""

    End Class

End Namespace
