' Stand-in for the Infragistics WinForms library (Infragistics.Win): the shared types that Form1 uses.
Namespace Global.Infragistics.Win

    Public Enum Alpha
        [Default]
        Transparent
    End Enum

    Public Enum DefaultableBoolean
        [Default]
        [True]
        [False]
    End Enum

    Public Enum ToolTipDisplayStyle
        [Default]
    End Enum

    Public Enum ToolTipTextStyle
        [Default]
        Formatted
    End Enum

    Public Class FontData
        Public BoldAsString As String
    End Class

    Public Class Appearance
        Public BackColor As Color
        Public BorderColor As Color
        Public ForeColor As Color
        Public BorderAlpha As Alpha
        Public TextHAlignAsString As String
        Public ReadOnly FontData As New FontData
    End Class

    ''' <summary>A part of a control on screen: its rectangle in the control's client coordinates, and what it shows.</summary>
    Public Class UIElement
        Private ReadOnly context As Object
        Public ReadOnly Rect As Rectangle

        Public Sub New(ByVal context As Object, ByVal rect As Rectangle)
            Me.context = context
            Me.Rect = rect
        End Sub

        Public Function GetContext(ByVal type As Type) As Object
            Return If(type.IsInstanceOfType(context), context, Nothing)
        End Function
    End Class

    Public Class UIElementEventArgs
        Inherits EventArgs
        Public ReadOnly Element As UIElement

        Public Sub New(ByVal element As UIElement)
            Me.Element = element
        End Sub
    End Class

End Namespace
