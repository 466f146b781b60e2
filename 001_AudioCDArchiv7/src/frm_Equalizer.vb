' Declares the designer half of a DotNetBar Office2007 form: the constructor builds its controls
' through InitializeComponent, and Dispose frees the designer's component container before the
' base form cleans up. The fields hold the ribbon items, eighteen EQ buttons, save and load
' buttons, a timer, a style manager and a tooltip, plus two plain state fields.
Imports DevComponents
Imports System.IO.Ports
Imports System.Data.SqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_Equalizer
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Builds the controls through InitializeComponent, so the WithEvents fields below are set
    ''' before the form is shown.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base form is still disposed even if freeing the components
        ' throws.
        Try
            ' disposing is False when called from the finalizer, where managed objects must not be
            ' touched; components stays Nothing if the designer created no container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents RibbonTabItem1 As DevComponents.DotNetBar.RibbonTabItem
    Friend WithEvents ButtonItem1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ControlContainerItem1 As DevComponents.DotNetBar.ControlContainerItem
    Friend WithEvents btn_Hilfe As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_PresetsLaden As DevComponents.DotNetBar.ButtonItem
    ''' <summary>
    ''' EQ00 through EQ17 are eighteen separate button fields, not an array.
    ''' </summary>
    Friend WithEvents EQ00 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents EQ01 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents EQ02 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents EQ03 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents EQ04 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents EQ05 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents EQ06 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents EQ07 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents EQ08 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents EQ09 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents EQ10 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents EQ11 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents EQ12 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents EQ13 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents EQ14 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents EQ15 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents EQ16 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents EQ17 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_EQ_Save As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_EQ_Load As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tmr_WatchExit As System.Windows.Forms.Timer
    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip

    ''' <summary>
    ''' maxDB starts at 9 for each new instance.
    ''' </summary>
    Private maxDB As Integer = 9
    ''' <summary>
    ''' LoadComplete starts as False, the Boolean default, until code sets it.
    ''' </summary>
    Private LoadComplete As Boolean
End Class
