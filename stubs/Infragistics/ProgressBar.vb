' Stand-in for Infragistics.Win.UltraWinProgressBar (not served here): the progress bar that
' galvotix uses, built on the Windows Forms ProgressBar (Minimum 0, Maximum 100).
Namespace Infragistics.Win.UltraWinProgressBar

    ''' <summary>A ProgressBar; its border style and text are kept, not drawn.</summary>
    Public Class UltraProgressBar
        Inherits ProgressBar

        Public Property BorderStyle As UIElementBorderStyle
    End Class

End Namespace
