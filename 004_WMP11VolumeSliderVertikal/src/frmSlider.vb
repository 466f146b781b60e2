Public Class frmSlider

    'We need two events
    'This Event will raise every time if the Value changed
    Public Event ValueChanged(ByVal NewValue As Single, ByVal MouseButton As System.Windows.Forms.MouseEventArgs)
    'This Event will raise only if the Mousebutton was released
    Public Event ValueAfterMouseUp(ByVal NewValue As Single)
    'These Variables will hold the Pics
    Dim SldDis, SldNor, SldHot As Image
    Dim SliderType As Integer

    'Property SliderValue
    Dim MeValue As Single
    Private Sub frmSlider_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        'Change the Pic when Slider was disabled
        If Me.Enabled = False Then
            Slider.Image = SldDis
        Else
            Slider.Image = SldNor
        End If
    End Sub

    ''' <summary>
    ''' Only 0 and 1 change the type and images. Any other value keeps them but still reshows the
    ''' normal image, or the disabled image while the control is disabled.
    ''' </summary>
    Public Property SliderTyp() As Single


        Get
            'The SliderTyp Property will hold only the Type of the Slider NOT a Value
            Return SliderType
        End Get


        Set(ByVal value As Single)

            'The class lives from top to bottom
            'Type 0 = Small Volume Slider
            'Type 1 = Big Volume Slider
            Select Case value
                Case 0
                    'We need this type!
                    SliderType = 0
                    'Turn all Pictures in their normal state
                    'The names are pretty self explaining
                    'Disabled = Disabled
                    SldDis = My.Resources.Slider_Disabled
                    'Normal is the default state, no eventdriven trigger
                    SldNor = My.Resources.Slider_Normal
                    'Hot is the state if we hover the slider
                    SldHot = My.Resources.Slider_Hot
                Case 1
                    SliderType = 1
                    SldDis = My.Resources.PosSlider_Disabled
                    SldNor = My.Resources.PosSlider_Normal
                    SldHot = My.Resources.PosSlider_Hot
            End Select

            ' The knob image auto-sizes, so its height can differ between types. Value is
            ' reassigned below to place it again.
            If Me.Enabled Then Slider.Image = SldNor Else Slider.Image = SldDis

            'Recalculate the Value (position)
            'Assign the current value
            Value = Value
        End Set
    End Property

    Public Property Value() As Single
        Get
            Return MeValue
        End Get
        Set(ByVal value As Single)
            'Dont allow values less than 0 or more than 100
            If value < 0 Then value = 0
            If value > 100 Then value = 100
            ' The knob's Top is the value mapped inversely onto the free height. For example, with
            ' a height of 240, a 13-pixel knob and value 50, Top is 227 - 113.5, rounded to an
            ' integer.
            MeValue = value
            'Move the Slider to its neew Position
            'The position depends on heigth of the Slider (in Progressbar it depends on width)
            Slider.Top = Me.Height - Slider.Height - (Me.Height - Slider.Height) * value / 100
            'Now recalculate the visible part of the blue Backrail
            Rail_Blue.Bounds = New Rectangle(0, (Slider.Top + Slider.Height / 2), 13, Me.Height - Slider.Top)
        End Set
    End Property

    Private Sub frmSlider_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Initialise Slider
        'Set to Zero
        Value = 0
        'Define type ( Small / Big )
        SliderTyp = 0
        'We will fit the exact size of us, end resize the Slider with us
        'Rail_Blue
        'Stoy at his left
        'Start at the top of the backrail + 2px 
        'Width a= Zero
        Rail_Blue.Left = 0
        Rail_Blue.Top = 2
        Rail_Blue.Width = 0
        'Slider
        'Stoy at left
        Slider.Left = 0
        'Define min / Max size
        Me.MinimumSize = New Size(13, 32)
        ' With the 13-pixel knob, the minimum height leaves a travel range of at least 19, which
        ' keeps the divisions by that range above zero.
        Me.MaximumSize = New Size(13, 600)
    End Sub


    Private Sub Slider_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Slider.MouseEnter
        'Turn the Picture in his Hot state
        If Me.Enabled Then Slider.Image = SldHot
    End Sub
    Private Sub Slider_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Slider.MouseLeave
        'Turn the Picture in his Normal state
        If Me.Enabled Then Slider.Image = SldNor

    End Sub
    Private Sub Slider_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Slider.MouseMove
        'We will not change the Position if the Mousebutton was not held down
        If e.Button = Windows.Forms.MouseButtons.Left Then
            'Calculate the right position of the Mouse
            Dim Pos As Single
            ' e.Y is relative to the knob, so subtracting half its height keeps the knob centred
            ' under the pointer.
            Pos = Slider.Top + e.Y - Slider.Height / 2
            'Dont allow values less than 0 or more than Parentheigth- Sliderheigth
            If Pos < 0 Then Pos = 0
            If Pos > Me.Height - Slider.Height Then Pos = Me.Height - Slider.Height
            'Move the Slider to its neue Position
            'Now recalculate the visible Part of the blue Backrail
            Rail_Blue.Bounds = New Rectangle(0, (Slider.Top + Slider.Height / 2), 13, Me.Height - Slider.Top)
            Slider.Top = Pos
            'Calculate the new Value of the Slider
            'Only change the Property if the Wert hat wirklich changed, and not only calculated
            If MeValue <> 100 - Pos / (Me.Height - Slider.Height) * 100 Then
                MeValue = (100 - ((Pos / (Me.Height - Slider.Height)) * 100))
                'Change Property and raise events
                RaiseEvent ValueChanged(MeValue, e)
                ' ValueChanged is raised before this, and then the setter snaps the knob and rail
                ' to the stored value.
                Value = MeValue
            End If
        End If
    End Sub

    ''' <summary>
    ''' Like a drag, these clicks raise ValueChanged when the value changes, then
    ''' ValueAfterMouseUp.
    ''' </summary>
    Private Sub Rail_Blue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rail_Blue.Click
        'Bar clicked: Value=-5
        Dim OldValue As Single = MeValue
        Value = Value - 5
        If MeValue <> OldValue Then RaiseEvent ValueChanged(MeValue, TryCast(e, MouseEventArgs))
        RaiseEvent ValueAfterMouseUp(MeValue)
    End Sub

    Private Sub Rail_Back_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rail_Back.Click
        'Rear clicked: Value=+5
        Dim OldValue As Single = MeValue
        Value = Value + 5
        If MeValue <> OldValue Then RaiseEvent ValueChanged(MeValue, TryCast(e, MouseEventArgs))
        RaiseEvent ValueAfterMouseUp(MeValue)
    End Sub

    Private Sub Slider_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Slider.MouseUp
        'The AfterMouseUp-Event
        RaiseEvent ValueAfterMouseUp(Value)
    End Sub

End Class
