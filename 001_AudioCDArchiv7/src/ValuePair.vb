''' <summary>
''' A list entry that shows a text and carries a value, for combo boxes (the burners and write
''' speeds of the burn dialog). The box shows Text.
''' </summary>
Public Class ValuePair
    Public Property Text As String
    Public Property Value As Object

    Public Sub New(ByVal Text As String, ByVal Value As Object)
        Me.Text = Text
        Me.Value = Value
    End Sub

    Public Overrides Function ToString() As String
        Return Text
    End Function
End Class
