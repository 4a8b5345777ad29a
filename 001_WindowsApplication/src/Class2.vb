''' <summary>
''' Public class that declares no members, fields or methods of its own.
''' </summary>
Public Class Class2

End Class
