' Saves and restores the layout of this internet CD lookup form. On closing, the window bounds and
' the full-text-search checkbox state are written into CUsettings.CDausInet. On loading, the form
' applies language texts, font adjustments and a visual style, then restores those bounds. It
' starts with the artist/title search panel and a hint panel visible, with the search and
' take-over buttons disabled. The final step of Load enables tmr_Load.
Option Strict Off
Option Explicit On

Imports AudioCDArchiv7.WP_Module1
Imports System.Security.Permissions
Imports GB_Helper.GBFunc
Imports MyClassLibary.modFolderSize
Imports MyClassLibary.modIniFile
Imports MyClassLibary.modStandardFunctions
Imports MyClassLibary.modWindowsAPIs
Imports GB_Helper.GBFunc_CSVdata
Imports System.Reflection.Assembly
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports Microsoft.WindowsAPICodePack.Dialogs
Imports mshtml
Imports GB_COMPort
Imports System.Runtime.InteropServices.Marshal
Imports System.Math
Imports System.Xml.XPath
Imports Shell32

Partial Public Class frm_CDInet
    Inherits DevComponents.DotNetBar.Office2007Form


#Region "Eigene Klassen"

    Private Sub frm_CDInet_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' The stored bounds are read back in Load, where a width of zero means nothing has been
        ' saved yet.
        CUsettings.CDausInet.Bounds = Me.Bounds
        CUsettings.CDausInet.Volltextsuche = chk_Volltextsuche.Checked

    End Sub

    Private Sub frm_CDInet_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


        SetLangtexte()

        If WinAelterAlsVista Then
            ScreenFontAendern(Me, True)
        End If
        ' Font height is adjusted only outside the range 14 to 16; for example, 13 triggers it and
        ' 15 does not.
        If Me.FontHeight < 14 Or Me.FontHeight > 16 Then _
            SchriftGroesseAnpassen(Me)


        ' Style values 1 to 7 map to fixed styles; any other value, including 0, falls through to
        ' Office2010Black.
        Select Case CUsettings.VisualStyle
            Case 1
                Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007VistaGlass
            Case 2
                Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2010Silver
            Case 3
                Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Blue
            Case 4
                Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Black
            Case 5
                Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Silver
            Case 6
                Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Windows7Blue
            Case 7
                Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2010Blue
            Case Else
                Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2010Black

        End Select


        ' With zero width (no bounds stored yet), the form is centred instead of being given an
        ' empty rectangle.
        If CUsettings.CDausInet.Bounds.Width = 0 Then
            Me.CenterToParent()
        Else
            Me.Bounds = CUsettings.CDausInet.Bounds
        End If
        SetLangtexte()

        ' Called after the bounds are set, so it acts on the restored position.
        WP.FormEnsureVisible(Me)

        Me.BackColor = Color.WhiteSmoke
        btn_SucheAbbrechen.Visible = False
        btn_Suchen.Enabled = False  ' Suchbutton deaktivieren ,,,
        Panel_SucheArtistTitle.Visible = True
        Panel_SucheVolltext.Visible = False
        ' Both search panels fill the same area, so only their Visible flags decide which one
        ' shows.
        Panel_SucheArtistTitle.Dock = DockStyle.Fill
        Panel_SucheVolltext.Dock = DockStyle.Fill
        btn_CDuebernehmen.Enabled = False

        ' Replaced with empty lists on every load.
        tmpCleanUpFilesArr = New ArrayList
        tmpCleanUpOrdner = New ArrayList

        Panel_Hinweis.Dock = DockStyle.Fill
        Panel_Hinweis.Visible = True
        Panel_CDInfo.Visible = False

        ' Enabled last, after every control above has its starting state.
        tmr_Load.Enabled = True

    End Sub


#End Region

End Class
