' A small stand-in for the Infragistics Windows Forms controls, which can't be had here, written
' from the callers' use in src/: the progress bar of the waiting window, which sets Minimum,
' Maximum, Value and Text; Windows Forms' own ProgressBar has them all.
Namespace Infragistics.Win.UltraWinProgressBar

    Public Class UltraProgressBar
        Inherits ProgressBar
    End Class

End Namespace
