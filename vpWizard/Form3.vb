''' <summary>
''' Declares another empty public class, so its instances expose only the members it inherits.
''' </summary>
Public Class Form3

End Class
