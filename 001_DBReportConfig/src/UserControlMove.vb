''' <summary>
''' Declares the class UserControlMove, which defines no fields, methods or event handlers.
''' </summary>
Public Class UserControlMove

End Class
