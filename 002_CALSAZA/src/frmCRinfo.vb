''' <summary>
''' Declares frmCRinfo with an empty body, adding no members or behavior.
''' </summary>
Public Class frmCRinfo

End Class
