Partial Public Class EditProgressConfirmation

End Class
