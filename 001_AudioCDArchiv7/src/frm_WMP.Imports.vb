Imports System.Windows
Imports System.Windows.Forms.DialogResult
Imports System.Management
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports Microsoft.WindowsAPICodePack
Imports System.Runtime.CompilerServices
Partial Public Class frm_WMP
    Inherits System.Windows.Forms.Form

End Class
