Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar

Partial Public Class frm_Bibliothek
    Inherits System.Windows.Forms.Form

End Class
