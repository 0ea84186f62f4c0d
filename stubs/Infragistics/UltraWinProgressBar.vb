' Stand-in for the Infragistics WinForms progress bar (Infragistics.Win.UltraWinProgressBar), built on Windows Forms' ProgressBar.
Namespace Global.Infragistics.Win.UltraWinProgressBar

    Public Class UltraProgressBar
        Inherits ProgressBar
        Public TextVisible As Boolean
        Public UseOsThemes As DefaultableBoolean
    End Class

End Namespace
