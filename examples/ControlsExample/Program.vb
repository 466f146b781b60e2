' Shows the wait spinner (002) and the two sliders (003, 004) in one window.
Module Program
    Sub Main()
        Dim f As New Form With {.Text = "Controls", .ClientSize = New Size(320, 260)}
        Dim spinner As New CircleProgresswait.GB_Runder_Progresswait With {.Location = New Point(20, 20)}
        Dim horizontal As New WMP11_VolumeSlider.frmSlider With {.Location = New Point(20, 200), .Width = 240}
        ' The vertical slider sits right of the spinner; starting at y 20 with height 220, it ends
        ' at y 240, inside the 260-pixel client area.
        Dim vertical As New WMP11_VolumeSlider_Vertikal.frmSlider With {.Location = New Point(280, 20), .Height = 220}
        f.Controls.AddRange({spinner, horizontal, vertical})
        ' The slider values and isRunning are set in Shown, after the window and all three
        ' controls have been created and displayed.
        AddHandler f.Shown, Sub()
                                spinner.isRunning = True
                                horizontal.Value = 60
                                vertical.Value = 40
                            End Sub
        Application.Run(f)
    End Sub
End Module
