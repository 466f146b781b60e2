Imports DevComponents.DotNetBar
Imports C1.C1Report
Imports C1.C1Preview
Imports C1.Win.C1Preview

Partial Public Class Druckvorschau
    Inherits DevComponents.DotNetBar.Office2007Form

    '#################################################################################
    '                                  SuperTooltipps
    '#################################################################################

    Public Sub CreateSupertooltipps()

    End Sub

End Class
