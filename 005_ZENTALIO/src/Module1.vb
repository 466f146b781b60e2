''' <summary>
''' Holds a process reference and three strings as program-wide shared fields.
''' </summary>
Module Module1
    Public PrevPrcs As System.Diagnostics.Process
#Region "ConstantValues"
    Public Auszuwaehlen As String
    Public Auswahl As String
    Public HelpFile As String

#End Region

End Module
