Imports System.ComponentModel

Namespace DordaVia

    ''' <summary>
    ''' A TableLayoutPanel that paints through a back buffer, so its cells do not flicker while the
    ''' panel is resized or its contents change. Designers create it with their components
    ''' container, which then disposes it with the form.
    ''' </summary>
    Public Class TableLayoutPanel_DoubleBuffered
        Inherits TableLayoutPanel

        Public Sub New()
            MyBase.New()
            Me.DoubleBuffered = True
            Me.SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
            Me.UpdateStyles()
        End Sub

        Public Sub New(ByVal container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

    End Class

End Namespace
