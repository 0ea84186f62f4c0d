' Stand-in for the Infragistics WinForms editors (Infragistics.Win.UltraWinEditors), built on Windows Forms' TextBox.
Namespace Global.Infragistics.Win.UltraWinEditors

    Public Class EditorButton
    End Class

    Public Class EditorButtonEventArgs
        Inherits EventArgs
    End Class

    Public Class UltraTextEditor
        Inherits TextBox
        Implements ISupportInitialize

        Public Event EditorButtonClick(ByVal sender As Object, ByVal e As EditorButtonEventArgs)
        ''' <summary>
        ''' A plain list in this stub, where Infragistics exposes an EditorButtonsCollection.
        ''' </summary>
        Public ReadOnly ButtonsRight As New List(Of EditorButton)

        Friend Sub OnEditorButtonClick(ByVal e As EditorButtonEventArgs)
            RaiseEvent EditorButtonClick(Me, e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
