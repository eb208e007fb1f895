''' <summary>
''' Entity with only an integer Id, used as a document's customer.
''' </summary>
Public Class Adresse

    Public Property Id As Integer

End Class
