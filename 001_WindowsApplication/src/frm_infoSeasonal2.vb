''' <summary>
''' Public class with an empty body and no members of its own.
''' </summary>
Public Class frm_infoSeasonal2

End Class
