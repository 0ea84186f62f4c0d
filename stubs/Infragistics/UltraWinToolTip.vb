' Stand-in for the Infragistics WinForms tooltips (Infragistics.Win.UltraWinToolTip), shown in a borderless Windows Forms window.
Imports System.Text.RegularExpressions

Namespace Global.Infragistics.Win.UltraWinToolTip

    Public Class UltraToolTipInfo
        Public ToolTipTextFormatted As String
        Public ToolTipTextStyle As ToolTipTextStyle
    End Class

    Public Class UltraToolTipManager
        Inherits Component

        Public Appearance As New Appearance
        Public AutoPopDelay As Integer = 5000
        Public ContainingControl As ContainerControl
        Public DisplayStyle As ToolTipDisplayStyle
        Public InitialDelay As Integer
        Private ReadOnly infos As New Dictionary(Of Control, UltraToolTipInfo)
        Private window As Form
        Private WithEvents popTimer As New Timer

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Sub SetUltraToolTip(ByVal control As Control, ByVal info As UltraToolTipInfo)
            infos(control) = info
        End Sub

        ''' <summary>
        ''' Shows the control's tooltip at once, just below rect, in Appearance's colours, for AutoPopDelay milliseconds.
        ''' In the formatted text &lt;br/&gt; starts a new line and &lt;font color='…'&gt;…&lt;/font&gt; colours its text.
        ''' </summary>
        Public Sub ShowToolTip(ByVal control As Control, ByVal rect As Rectangle)
            HideToolTip()
            window = New Form With {.FormBorderStyle = FormBorderStyle.None, .ShowInTaskbar = False, .StartPosition = FormStartPosition.Manual,
                .BackColor = Appearance.BackColor, .Location = control.PointToScreen(New Point(rect.Left, rect.Bottom))}
            Dim size As New Size(0, 2)
            For Each line As String In infos(control).ToolTipTextFormatted.Split({"<br/>"}, StringSplitOptions.None)
                Dim label As Label = Nothing
                Dim parts As String() = Regex.Split(line, "<font color='([^']*)'>(.*?)</font>")
                For i As Integer = 0 To parts.Length - 1
                    ' Split leaves the text outside the tags, then the colour and the text of each font tag.
                    If i Mod 3 = 1 Then Continue For
                    Dim left As Integer = If(label Is Nothing, 2, label.Right)
                    label = New Label With {.AutoSize = True, .UseMnemonic = False, .Text = parts(i), .Location = New Point(left, size.Height)}
                    If i Mod 3 = 2 Then label.ForeColor = Color.FromName(parts(i - 1))
                    window.Controls.Add(label)
                Next
                size = New Size(Math.Max(size.Width, label.Right + 2), label.Bottom)
            Next
            window.ClientSize = size + New Size(0, 2)
            AddHandler window.Paint, Sub(sender, e) ControlPaint.DrawBorder(e.Graphics, window.ClientRectangle, Appearance.BorderColor, ButtonBorderStyle.Solid)
            window.Show(control.FindForm())
            popTimer.Interval = AutoPopDelay
            popTimer.Start()
        End Sub

        Public Sub HideToolTip()
            popTimer.Stop()
            If window IsNot Nothing Then window.Dispose()
            window = Nothing
        End Sub

        Private Sub popTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles popTimer.Tick
            HideToolTip()
        End Sub
    End Class

End Namespace
