Partial Public Class Cycle

End Class
