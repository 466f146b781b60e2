' Declares the import form's disposal logic, constructor and form-level fields; the form derives
' from the DotNetBar Office2007Form.
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Threading
Imports System.Management
Imports OpenNETCF.Desktop.Communication
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports DevComponents.DotNetBar

Imports Microsoft.WindowsAPICodePack.Shell
Imports Microsoft.WindowsAPICodePack.Shell.PropertySystem
Imports WMPLib
Imports WMPLib.IWMPMetadataPicture
Imports WMPLib.IWMPPlaylist
Imports System.Data.SqlClient
Imports System.Data.Sql

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_Import
    Inherits DevComponents.DotNetBar.Office2007Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure base disposal still runs if disposing the component container throws.
        Try
            ' Components are released only on explicit disposal, not during finalization, and only
            ' when the container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Seven wizard page fields, numbered 2 through 8, shared by the form's members; each is
    ''' Nothing until assigned.
    ''' </summary>
    Dim WZP2 As WizardPage
    Dim WZP3 As WizardPage
    Dim WZP4 As WizardPage
    Dim WZP5 As WizardPage
    Dim WZP6 As WizardPage
    Dim WZP7 As WizardPage
    Dim WZP8 As WizardPage

    Dim ACA6PWD As String
    ''' <summary>
    ''' Both lists start as Nothing, so they must be created before items are added.
    ''' </summary>
    Dim ArrInsert As ArrayList
    Dim ArrUpdate As ArrayList

    Dim ImportTempFolder As String

    ''' <summary>
    ''' InitializeComponent runs here so the designer-built controls exist once construction
    ''' returns.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
