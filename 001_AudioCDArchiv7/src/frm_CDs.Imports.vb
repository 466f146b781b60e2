Option Compare Text

Imports System.Windows.Forms
Imports System.ComponentModel
Imports C1.C1Excel
Imports TagLib.IFD.Tags
Imports System.Threading
Imports System.Web.UI.WebControls.Image
Imports DevComponents.DotNetBar
Imports System.Data.OleDb
Imports System.Management
Imports TagLib
Imports TagLib.Ape
Imports TagLib.NonContainer
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices.Marshal
Imports System.Drawing.Bitmap
Imports System.Text.Encoding
Imports System.Convert
Imports DevComponents.DotNetBar.Controls
Imports Microsoft.Win32

Partial Public Class frm_CDs
    Inherits System.Windows.Forms.Form




End Class
