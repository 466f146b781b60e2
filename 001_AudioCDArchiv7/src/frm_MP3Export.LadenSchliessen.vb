' Sets up and tears down the MP3 export wizard form. On load it applies the language texts,
' adjusts the font, picks a visual style from the user settings, configures the wizard, and
' creates a per-instance temporary folder in sTemp before starting tmr_Load. Cancel and Finish
' both close the form, and every close goes through FormClosing, which deletes that folder.
Imports System.Data.OleDb
Imports System.ComponentModel
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports System.IO

Partial Public Class frm_MP3Export
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Form Closing"

    Private Sub frm_MP3Export_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Deletes recursively, including any exported files left inside. Any exception, such
            ' as a missing folder or a locked file, is swallowed so that closing is never blocked.
            Directory.Delete(sTemp, True)
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Form Load"

    Private Sub frm_MP3Export_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Sprache
        setLangTexte()

        'Schriftgröße & Auflösung
        If WP_Module1.WinAelterAlsVista Then GB_Helper.GBFunc.ScreenFontAendern(Me, False)
        ' The font is adjusted only when the height falls outside 14 to 16, so a height of 13 or
        ' 17 triggers it and 15 does not.
        If Me.FontHeight < 14 Or Me.FontHeight > 16 Then GB_Helper.GBFunc.SchriftGroesseAnpassen(Me)

        'Formstyle
        Select Case WP_Module1.CUsettings.VisualStyle
            Case 1 '2003 Blau 
                StyleManager1.ManagerStyle = eStyle.Office2007VistaGlass
            Case 2 '2003 Silber 
                StyleManager1.ManagerStyle = eStyle.Office2010Silver
            Case 3 '2003 Black 
                StyleManager1.ManagerStyle = eStyle.Office2007Blue
            Case 4 '2007 Blau 
                StyleManager1.ManagerStyle = eStyle.Office2007Black
            Case 5 '2007 Silver 
                StyleManager1.ManagerStyle = eStyle.Office2007Silver
            Case 6 '2007 Schwarz 
                StyleManager1.ManagerStyle = eStyle.Windows7Blue
            Case 7
                StyleManager1.ManagerStyle = eStyle.Custom
            Case Else
                StyleManager1.ManagerStyle = eStyle.Office2010Blue
        End Select

        'Die Form zentrieren 
        Call CenterToParent()

        With Wizard1
            .ButtonFocusCuesEnabled = False
            .ButtonStyle = eWizardStyle.Office2007
            .PageChangeWaitCursor = True
            .BackgroundImageLayout = ImageLayout.Stretch
        End With

        With WizardPage1
            .BackButtonVisible = DevComponents.DotNetBar.eWizardButtonState.True
            .NextButtonEnabled = eWizardButtonState.True
            .CancelButtonEnabled = eWizardButtonState.True
            .HelpButtonEnabled = DevComponents.DotNetBar.eWizardButtonState.True
        End With

        LabelX2.Text = "" 'trackname
        LabelX3.Text = "" 'musik in die datei geschrieben !

        'temporäres verzeichnis für exporte 
        sTemp = GB_Helper.SessionTemp & LCase(System.Guid.NewGuid.ToString) & "\"
        ' The lowercased GUID gives each form instance its own folder, and the trailing backslash
        ' lets file names be appended directly.
        GB_Helper.GBFF.MakeDir(sTemp)

        ' The timer is enabled last, after the temp folder exists.
        tmr_Load.Enabled = True

    End Sub

#End Region

#Region "Wizard"

    Private Sub Wizard1_CancelButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Wizard1.CancelButtonClick
        ' Closing raises FormClosing, which removes the temp folder.
        Me.Close()
    End Sub

    Private Sub Wizard1_FinishButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Wizard1.FinishButtonClick
        Me.Close()
    End Sub

#End Region

End Class
