''' <summary>
''' A horizontal 0–100 slider drawn from a thumb image over a filled rail, with a volume and a
''' position look. The Value setter owns the layout: it clamps, stores the value and places the
''' thumb and the rail fill, and other members call it again to redraw. Dragging the thumb or
''' clicking the rail raises ValueChanged for each change, and ValueAfterMouseUp when the action
''' ends.
''' </summary>
Public Class frmSlider
    Private MeValue As Single 'Value (0-100)
    Private SliderType As Integer 'Volume Slider: 0, Position Slider: 1
    Private SldDis As Image
    Private SldNor As Image
    Private SldHot As Image
    Event ValueChanged(ByVal NewValue As Single, ByVal MouseButton As System.Windows.Forms.MouseEventArgs)
    Event ValueAfterMouseUp(ByVal NewValue As Single)

#Region "Public Properties"
    ''' <summary>
    ''' Any type other than 0 or 1 leaves the type and images as they were.
    ''' </summary>
    Public Property SliderTyp() As Single
        Get
            Return SliderType
        End Get
        Set(ByVal NewType As Single)
            Select Case NewType
                Case 0 'Volume Slider
                    SliderType = 0
                    SldDis = My.Resources.Slider_Disabled
                    SldNor = My.Resources.Slider_Normal
                    SldHot = My.Resources.Slider_Hot
                Case 1 'Position Slider
                    SliderType = 1
                    SldDis = My.Resources.PosSlider_Disabled
                    SldNor = My.Resources.PosSlider_Normal
                    SldHot = My.Resources.PosSlider_Hot
            End Select
            If Me.Enabled Then Slider.Image = SldNor Else Slider.Image = SldDis
            ' Re-running the Value setter with the current value lays out the thumb and rail
            ' again.
            Value = Value
        End Set
    End Property
    Public Property Value() As Single
        Get
            ' Assigning to the property name inside Get sets the value it returns.
            Value = MeValue
        End Get
        Set(ByVal NewValue As Single)
            NewValue = NewValue
            If NewValue < 0 Then NewValue = 0
            If NewValue > 100 Then NewValue = 100
            Try
                MeValue = NewValue
                ' The thumb moves over Width minus thumb width. For example, with Width 200, thumb
                ' width 10 and value 50, Left is 190 × 50 / 100 = 95, and the rail fill becomes 95
                ' + 5 = 100 so it ends at the thumb's centre.
                Slider.Left = ((Me.Width - Slider.Width) * NewValue) / 100
                Rail_Blue.Width = Slider.Left + (Slider.Width / 2)
            Catch ex As Exception

            End Try
        End Set
    End Property
#End Region

#Region "Form Methods"
    Private Sub frmSlider_EnabledChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        If Me.Enabled = False Then
            Slider.Image = SldDis
        Else
            Slider.Image = SldNor
        End If
    End Sub
    ''' <summary>
    ''' The size limits allow any width from 32 to 6000 but keep the height at 13.
    ''' </summary>
    Private Sub frmSlider_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Value = 0
        SliderTyp = 0
        Rail_Blue.Left = 2
        Rail_Blue.Top = 0
        Rail_Blue.Width = 0
        Slider.Left = 0
        Me.MinimumSize = New Size(32, 13)
        Me.MaximumSize = New Size(6000, 13)
    End Sub
    Private Sub Slider_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Slider.MouseEnter
        If Me.Enabled = True Then Slider.Image = SldHot
    End Sub
    Private Sub Slider_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Slider.MouseLeave
        If Me.Enabled = True Then Slider.Image = SldNor
    End Sub
    Private Sub Slider_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Slider.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim NewLeft As Single
            ' e.X is measured from the thumb's left edge, so the thumb centres under the cursor.
            ' For example, with Left 40, width 10 and e.X 8, NewLeft is 43.
            NewLeft = Slider.Left + e.X - Slider.Width / 2
            If NewLeft < 0 Then NewLeft = 0
            If NewLeft > Me.Width - Slider.Width Then NewLeft = Me.Width - Slider.Width
            Rail_Blue.Width = NewLeft + Slider.Width / 2
            Slider.Left = NewLeft
            ' Only a real change is stored and raised. Value is set after the event so the layout
            ' is applied again from the stored value.
            If MeValue <> (NewLeft / (Me.Width - Slider.Width)) * 100 Then
                MeValue = (NewLeft / (Me.Width - Slider.Width)) * 100
                RaiseEvent ValueChanged(MeValue, e)
                Value = MeValue
            End If
        End If
    End Sub
    ''' <summary>
    ''' A click on the filled rail steps down by five and a click on the rest of the rail steps up
    ''' by five, wherever the click lands. Like a drag, it raises ValueChanged when the value
    ''' changes, then ValueAfterMouseUp.
    ''' </summary>
    Private Sub Rail_Blue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rail_Blue.Click
        Dim OldValue As Single = MeValue
        Value = Value - 5
        If MeValue <> OldValue Then RaiseEvent ValueChanged(MeValue, TryCast(e, MouseEventArgs))
        RaiseEvent ValueAfterMouseUp(MeValue)
    End Sub
    Private Sub Rail_Back_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rail_Back.Click
        Dim OldValue As Single = MeValue
        Value = Value + 5
        If MeValue <> OldValue Then RaiseEvent ValueChanged(MeValue, TryCast(e, MouseEventArgs))
        RaiseEvent ValueAfterMouseUp(MeValue)
    End Sub
    ''' <summary>
    ''' Mouse-up on the thumb ends a drag, even if the value did not change.
    ''' </summary>
    Private Sub Slider_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Slider.MouseUp
        RaiseEvent ValueAfterMouseUp(MeValue)
    End Sub
#End Region

End Class
