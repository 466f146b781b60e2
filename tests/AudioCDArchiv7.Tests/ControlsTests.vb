Imports System.Reflection

' The rules the three controls of 002, 003 and 004 carry.
Public Class ControlsTests

    ''' <summary>
    ''' Reads a member by name, trying a property first and then a field; the flags reach public and
    ''' non-public instance members in any letter case, so "Slider", "katename"-style spellings of
    ''' designer fields resolve, and a name that is neither ends the test with an exception.
    ''' </summary>
    Private Shared Function Field(Of T)(owner As Object, name As String) As T
        Const all = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.IgnoreCase
        Dim p = owner.GetType().GetProperty(name, all)
        If p IsNot Nothing Then Return CType(p.GetValue(owner), T)
        Return CType(owner.GetType().GetField(name, all).GetValue(owner), T)
    End Function

    ''' <summary>
    ''' Runs the protected OnClick through reflection, so the control's Click handlers fire as on a
    ''' user click without any mouse input.
    ''' </summary>
    Private Shared Sub Click(control As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(control, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Puts the control on a shown form so it has a handle and a parent; the size is set only
    ''' afterwards, so the control's own placement code runs on a live control. Each test disposes
    ''' that form through FindForm.
    ''' </summary>
    Private Shared Function Shown(Of T As Control)(c As T, size As Size) As T
        Dim f As New Form
        f.Controls.Add(c)
        f.Show()
        c.Size = size
        Return c
    End Function

    <Fact>
    Public Sub HorizontalSlider_ClampsPlacesKnobAndStepsOnRailClicks()
        ' The track the knob can travel is Width minus knob width; Value is clamped to 0–100 and
        ' maps linearly onto it, so 50 puts the knob halfway along that free track.
        Dim s = Shown(New WMP11_VolumeSlider.frmSlider, New Size(240, 13))
        Dim knob = Field(Of PictureBox)(s, "Slider")
        s.Value = 150
        Assert.Equal(100.0!, s.Value)
        Assert.Equal(s.Width - knob.Width, knob.Left)
        s.Value = -3
        Assert.Equal(0.0!, s.Value)
        Assert.Equal(0, knob.Left)
        s.Value = 50
        Assert.Equal(CInt((s.Width - knob.Width) * 50 / 100), knob.Left)
        ' A click on Rail_Back raises the value by 5 (50 → 55); each click on Rail_Blue lowers it
        ' by 5, so two give 55 → 50 → 45.
        Click(Field(Of Control)(s, "Rail_Back"))
        Assert.Equal(55.0!, s.Value)
        Click(Field(Of Control)(s, "Rail_Blue"))
        Click(Field(Of Control)(s, "Rail_Blue"))
        Assert.Equal(45.0!, s.Value)
        s.FindForm().Dispose()
    End Sub

    <Fact>
    Public Sub Sliders_SwitchImagesOnlyForTypesZeroAndOne()
        For Each s As Control In {Shown(New WMP11_VolumeSlider.frmSlider, New Size(240, 13)), CType(Shown(New WMP11_VolumeSlider_Vertikal.frmSlider, New Size(13, 240)), Control)}
            Dim slider As Object = s
            Dim before = Field(Of Image)(s, "SldNor")
            ' Late binding through Object lets one loop set SliderTyp on either slider type; type
            ' 1 swaps the normal knob image and shows it on the knob, while 7 is ignored and
            ' leaves both type and image as they were.
            slider.SliderTyp = 1
            Assert.Equal(1.0!, CSng(slider.SliderTyp))
            Dim pos = Field(Of Image)(s, "SldNor")
            Assert.NotSame(before, pos)
            Assert.Same(pos, Field(Of PictureBox)(s, "Slider").Image)
            slider.SliderTyp = 7
            Assert.Equal(1.0!, CSng(slider.SliderTyp))
            Assert.Same(pos, Field(Of Image)(s, "SldNor"))
            s.FindForm().Dispose()
        Next
    End Sub

    <Fact>
    Public Sub VerticalSlider_ClampsPlacesKnobFromTheBottomAndStepsOnRailClicks()
        Dim s = Shown(New WMP11_VolumeSlider_Vertikal.frmSlider, New Size(13, 240))
        Dim knob = Field(Of PictureBox)(s, "Slider")
        ' Vertically the scale runs upward: 0 sets the knob at the bottom (Top = Height − knob
        ' height) and 100 at Top 0; from 95 two Rail_Back clicks give 100, then stay clamped
        ' there.
        s.Value = 0
        Assert.Equal(s.Height - knob.Height, knob.Top)
        s.Value = 120
        Assert.Equal(100.0!, s.Value)
        Assert.Equal(0, knob.Top)
        Click(Field(Of Control)(s, "Rail_Blue"))
        Assert.Equal(95.0!, s.Value)
        Click(Field(Of Control)(s, "Rail_Back"))
        Click(Field(Of Control)(s, "Rail_Back"))
        Assert.Equal(100.0!, s.Value)
        s.FindForm().Dispose()
    End Sub

    <Fact>
    Public Sub Spinner_ClampsIntervalStepsFourteenFramesAndStopsOnFirstOrLast()
        Dim w As New CircleProgresswait.GB_Runder_Progresswait
        ' The interval is clamped to 20–30000 ms; ticks are driven by hand, and PictureIndex
        ' counts 1 to 13 and wraps to 0, i.e. fourteen frames.
        w.ChangeIntervallms = 5
        Assert.Equal(20, w.ChangeIntervallms)
        w.ChangeIntervallms = 50000
        Assert.Equal(30000, w.ChangeIntervallms)
        Dim tick = w.GetType().GetMethod("Timer1_Tick", BindingFlags.Instance Or BindingFlags.NonPublic)
        w.isRunning = True
        Dim frames As New List(Of Integer)
        For i = 1 To 15
            tick.Invoke(w, {Nothing, EventArgs.Empty})
            frames.Add(w.PictureIndex)
        Next
        Assert.Equal({1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 0, 1}, frames.ToArray())
        ' Setting StoppShowFull disables the timer and turns StoppShowEmty on too; StoppShowEmty
        ' alone also stops a running spinner.
        w.StoppShowFull = True
        Assert.False(Field(Of Timer)(w, "Timer1").Enabled)
        Assert.True(w.StoppShowEmty)
        w.isRunning = True
        w.StoppShowEmty = True
        Assert.False(Field(Of Timer)(w, "Timer1").Enabled)
        w.Dispose()
    End Sub

    <Fact>
    Public Sub Sliders_RailClickRaisesTheEventsOfADrag()
        Dim h = Shown(New WMP11_VolumeSlider.frmSlider, New Size(240, 13))
        Dim v = Shown(New WMP11_VolumeSlider_Vertikal.frmSlider, New Size(13, 240))
        Dim events As New List(Of String)
        AddHandler h.ValueChanged, Sub(n, m) events.Add("h changed " & n)
        AddHandler h.ValueAfterMouseUp, Sub(n) events.Add("h up " & n)
        AddHandler v.ValueChanged, Sub(n, m) events.Add("v changed " & n)
        AddHandler v.ValueAfterMouseUp, Sub(n) events.Add("v up " & n)
        ' Setting Value in code raises no event, as the list shows; a rail click raises
        ' ValueChanged then ValueAfterMouseUp, and at the top (100) only the mouse-up event comes,
        ' still with 100.
        h.Value = 50
        v.Value = 100
        Click(Field(Of Control)(h, "Rail_Back"))
        Click(Field(Of Control)(v, "Rail_Back"))
        Click(Field(Of Control)(v, "Rail_Blue"))
        Assert.Equal({"h changed 55", "h up 55", "v up 100", "v changed 95", "v up 95"}, events.ToArray())
        h.FindForm().Dispose()
        v.FindForm().Dispose()
    End Sub
End Class
