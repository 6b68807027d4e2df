Partial Public Class AboutForm

End Class
