' A small stand-in for the Infragistics Windows Forms controls, which can't be had here, written
' from the callers' use in src/: a panel whose child controls go in its ClientArea, a panel that
' fills it.
Namespace Infragistics.Win.Misc

    Public Class UltraPanel
        Inherits Panel

        Public Sub New()
            ClientArea = New Panel() With {.Dock = DockStyle.Fill}
            Controls.Add(ClientArea)
        End Sub

        Public ReadOnly Property ClientArea As Panel
    End Class

End Namespace
