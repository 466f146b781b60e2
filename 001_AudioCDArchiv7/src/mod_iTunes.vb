''' <summary>
''' Global state shared across the program: library instances, an initialization flag and UI
''' controls that other code assigns and reads, with no logic here.
''' </summary>
Public Module mod_iTunes
    Public iTunesLib_Inited As Boolean
    Public AGenie As AudioGenie2
    Public Const AGenieKey As String = "YOUR_AUDIOGENIE_KEY"
    Public currPlayingDJ As AudioDjStudio.AudioDjStudio
    Public PrtProgress As DevComponents.DotNetBar.Controls.ProgressBarX
    Public SProgBar As DevComponents.DotNetBar.Controls.ProgressBarX
    Public SprogCancel As DevComponents.DotNetBar.ButtonX
    Public TXNotiz As TXTextControl.TextControl
End Module
