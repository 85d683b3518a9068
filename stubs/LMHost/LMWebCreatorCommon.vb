' Stand-in for the host's common controls library.
Namespace LMWebCreatorCommon
    ''' <summary>Extends a flat tool button of the host; the stand-in only holds it.</summary>
    Public Class ButExtender
        Public m_button As Button

        Public Sub New(ByVal but As Button)
            m_button = but
        End Sub
    End Class
End Namespace

Namespace LMUtilRes11
    ''' <summary>The host's separator: a dark line with a light one under it.</summary>
    Public Class LMShadowLine
        Inherits UserControl

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim y As Integer = Height \ 2
            e.Graphics.DrawLine(SystemPens.ControlDark, 0, y, Width, y)
            e.Graphics.DrawLine(SystemPens.ControlLightLight, 0, y + 1, Width, y + 1)
        End Sub
    End Class
End Namespace
