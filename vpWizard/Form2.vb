''' <summary>
''' Declares a public class whose body adds no fields, methods or events of its own.
''' </summary>
Public Class Form2

End Class
