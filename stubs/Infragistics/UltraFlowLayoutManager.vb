' A small stand-in for the Infragistics Windows Forms controls, which can't be had here, written
' from the callers' use in src/: a component that lays out the child controls of its
' ContainerControl left to right in rows, HorizontalGap apart, the rows as far apart, whenever the
' container lays itself out (a control added or removed, a resize). The alignments are only held.
Namespace Infragistics.Win.Misc

    Public Class UltraFlowLayoutManager
        Inherits Component
        Implements ISupportInitialize

        Private m_ctlContainer As Control
        Private m_blnInitializing As Boolean
        Private m_blnLayingOut As Boolean

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Property ContainerControl As Control
            Get
                Return m_ctlContainer
            End Get
            Set(value As Control)
                If m_ctlContainer IsNot Nothing Then RemoveHandler m_ctlContainer.Layout, AddressOf Container_Layout
                m_ctlContainer = value
                If m_ctlContainer IsNot Nothing Then
                    AddHandler m_ctlContainer.Layout, AddressOf Container_Layout
                    LayoutContainer()
                End If
            End Set
        End Property

        Public Property HorizontalGap As Integer
        Public Property HorizontalAlignment As Layout.DefaultableFlowLayoutAlignment
        Public Property VerticalAlignment As Layout.DefaultableFlowLayoutAlignment

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            m_blnInitializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            m_blnInitializing = False
            LayoutContainer()
        End Sub

        Private Sub Container_Layout(sender As Object, e As LayoutEventArgs)
            LayoutContainer()
        End Sub

        Private Sub LayoutContainer()
            If m_ctlContainer Is Nothing OrElse m_blnInitializing OrElse m_blnLayingOut Then Return
            m_blnLayingOut = True
            Try
                ' A scrolled container has its controls placed where they are scrolled to.
                Dim ptOrigin As Point = Point.Empty
                If TypeOf m_ctlContainer Is ScrollableControl Then ptOrigin = DirectCast(m_ctlContainer, ScrollableControl).AutoScrollPosition

                Dim intRight As Integer = m_ctlContainer.ClientSize.Width
                Dim intX As Integer = HorizontalGap
                Dim intY As Integer = HorizontalGap
                Dim intRowHeight As Integer = 0
                For Each ctl As Control In m_ctlContainer.Controls
                    If intX > HorizontalGap AndAlso intX + ctl.Width > intRight Then
                        intX = HorizontalGap
                        intY += intRowHeight + HorizontalGap
                        intRowHeight = 0
                    End If
                    ctl.Location = New Point(ptOrigin.X + intX, ptOrigin.Y + intY)
                    intX += ctl.Width + HorizontalGap
                    intRowHeight = Math.Max(intRowHeight, ctl.Height)
                Next
            Finally
                m_blnLayingOut = False
            End Try
        End Sub
    End Class

End Namespace

Namespace Infragistics.Win.Layout

    Public Enum DefaultableFlowLayoutAlignment
        [Default]
    End Enum

End Namespace
