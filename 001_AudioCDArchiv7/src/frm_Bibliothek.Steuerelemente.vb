Imports System.Media
Imports System.IO.Ports
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports WMPLib
Imports DevComponents.AdvTree
Imports C1.Win.C1FlexGrid
Imports TagLib
Imports System.Net.Mail

Partial Public Class frm_Bibliothek
    Inherits System.Windows.Forms.Form

#Region "Steuerelemente"
#End Region

End Class
