''' <summary>
''' Internet helpers, used through the global instance GB_Helper.GBInet. 005 only creates the
''' instance at start-up and calls none of its members.
''' </summary>
Public Class GB_Internet

End Class
