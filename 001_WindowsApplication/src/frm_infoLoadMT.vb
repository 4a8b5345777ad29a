''' <summary>
''' Public class that declares no members, fields or methods at all.
''' </summary>
Public Class frm_infoLoadMT

End Class
