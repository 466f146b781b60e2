''' <summary>
''' A user control that plays a circular wait animation by swapping its background image through the
''' fourteen resources a01 to a14. Timer1 drives the playback, and each tick advances the shared
''' frame counter PicInd. PictureIndex reads and writes that counter. isRunning starts and stops the
''' timer, and ChangeIntervallms sets its period. StoppShowEmty and StoppShowFull stop the timer and
''' show the first or last frame.
''' </summary>
Public Class GB_Runder_Progresswait

    Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me.BackColor = Color.White
        PicInd = 0

        ' Shows frame 0 before the first tick, which matches the counter value set just above.
        Me.BackgroundImage = My.Resources.a01
    End Sub
    Public Speedwaitms As Integer = 150
    Public BC As Color = Color.White
    Public PicInd As Integer
    Public Property ChangeIntervallms() As Integer
        Get
            Return Speedwaitms
        End Get
        Set(ByVal Int_Speedwait As Integer)
            ' Clamps the interval to 20..30000 ms, so 5 becomes 20 and 40000 becomes 30000, and
            ' the clamped value goes to both the field and the timer.
            If Int_Speedwait < 20 Then Int_Speedwait = 20
            If Int_Speedwait > 30000 Then Int_Speedwait = 30000
            Speedwaitms = Int_Speedwait
            Timer1.Interval = Int_Speedwait
        End Set
    End Property
    Public Property isRunning() As Boolean
        Get
            ' Reading this property while stopped resets the frame counter, so the next tick shows a02.
            If Not Timer1.Enabled Then PicInd = 0
            Return Timer1.Enabled
        End Get
        Set(ByVal Start As Boolean)
            Timer1.Enabled = Start
        End Set
    End Property
    Public Property PictureIndex() As Integer
        Get
            Return PicInd
        End Get
        Set(ByVal bmp_Index As Integer)
            PicInd = bmp_Index
        End Set
    End Property
    Public Property HintergrundFarbe() As Color
        Get
            Return BC
        End Get
        Set(ByVal ColorBC As Color)
            BC = ColorBC
            Me.BackColor = BC
        End Set
    End Property
    Public Property StoppShowEmty() As Boolean
        Get
            ' True whenever the timer is stopped, whichever frame is showing; StoppShowFull's
            ' getter returns the same value.
            Return Not Timer1.Enabled
        End Get
        Set(ByVal True_Stop As Boolean)
            ' Assigning False does nothing: the timer is not restarted and the image stays.
            If True_Stop Then
                Timer1.Enabled = False
                Me.BackgroundImage = My.Resources.a01
            End If
        End Set
    End Property
    Public Property StoppShowFull() As Boolean
        Get
            Return Not Timer1.Enabled
        End Get
        Set(ByVal True_Stop As Boolean)
            If True_Stop Then
                Timer1.Enabled = False
                Me.BackgroundImage = My.Resources.a14
            End If
        End Set
    End Property

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The counter wraps after 13, so the cycle takes 14 ticks, for example 14 × 150 ms = 2.1
        ' s.
        PicInd += 1
        If PicInd > 13 Then PicInd = 0
        PictureIndex = PicInd
        ' If PictureIndex was set below -1, no case matches, so the image stays unchanged until
        ' the counter climbs back to 0.
        Select Case PicInd
            Case 0 : Me.BackgroundImage = My.Resources.a01
            Case 1 : Me.BackgroundImage = My.Resources.a02
            Case 2 : Me.BackgroundImage = My.Resources.a03
            Case 3 : Me.BackgroundImage = My.Resources.a04
            Case 4 : Me.BackgroundImage = My.Resources.a05
            Case 5 : Me.BackgroundImage = My.Resources.a06
            Case 6 : Me.BackgroundImage = My.Resources.a07
            Case 7 : Me.BackgroundImage = My.Resources.a08
            Case 8 : Me.BackgroundImage = My.Resources.a09
            Case 9 : Me.BackgroundImage = My.Resources.a10
            Case 10 : Me.BackgroundImage = My.Resources.a11
            Case 11 : Me.BackgroundImage = My.Resources.a12
            Case 12 : Me.BackgroundImage = My.Resources.a13
            Case 13 : Me.BackgroundImage = My.Resources.a14
        End Select
    End Sub
End Class
