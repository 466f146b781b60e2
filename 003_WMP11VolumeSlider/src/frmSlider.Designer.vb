<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSlider
    Inherits System.Windows.Forms.UserControl

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Rail_Back = New System.Windows.Forms.Panel
        Me.Slider = New System.Windows.Forms.PictureBox
        Me.Rail_Blue = New System.Windows.Forms.PictureBox
        Me.Rail_Back.SuspendLayout()
        CType(Me.Slider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Rail_Blue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Rail_Back
        '
        Me.Rail_Back.BackgroundImage = Global.WMP11_VolumeSlider.My.Resources.Resources.RailBack_Middle
        Me.Rail_Back.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Rail_Back.Controls.Add(Me.Slider)
        Me.Rail_Back.Controls.Add(Me.Rail_Blue)
        Me.Rail_Back.Dock = System.Windows.Forms.DockStyle.Top
        Me.Rail_Back.Location = New System.Drawing.Point(0, 0)
        Me.Rail_Back.Name = "Rail_Back"
        Me.Rail_Back.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Rail_Back.Size = New System.Drawing.Size(240, 13)
        Me.Rail_Back.TabIndex = 6
        '
        'Slider
        '
        Me.Slider.Image = Global.WMP11_VolumeSlider.My.Resources.Resources.Slider_Normal
        Me.Slider.Location = New System.Drawing.Point(125, 0)
        Me.Slider.Name = "Slider"
        Me.Slider.Size = New System.Drawing.Size(12, 13)
        Me.Slider.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Slider.TabIndex = 4
        Me.Slider.TabStop = False
        '
        'Rail_Blue
        '
        Me.Rail_Blue.Image = Global.WMP11_VolumeSlider.My.Resources.Resources.RailBlue
        Me.Rail_Blue.Location = New System.Drawing.Point(52, 0)
        Me.Rail_Blue.Name = "Rail_Blue"
        Me.Rail_Blue.Size = New System.Drawing.Size(56, 13)
        Me.Rail_Blue.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Rail_Blue.TabIndex = 5
        Me.Rail_Blue.TabStop = False
        '
        'frmSlider
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.Rail_Back)
        Me.Name = "frmSlider"
        Me.Size = New System.Drawing.Size(240, 155)
        Me.Rail_Back.ResumeLayout(False)
        Me.Rail_Back.PerformLayout()
        CType(Me.Slider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Rail_Blue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Slider As System.Windows.Forms.PictureBox
    Friend WithEvents Rail_Blue As System.Windows.Forms.PictureBox
    Friend WithEvents Rail_Back As System.Windows.Forms.Panel

End Class
