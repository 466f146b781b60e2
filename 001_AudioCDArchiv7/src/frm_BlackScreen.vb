''' <summary>
''' Declares a public class whose body defines no fields, methods or handlers.
''' </summary>
Public Class frm_BlackScreen

End Class
