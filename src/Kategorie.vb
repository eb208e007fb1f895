''' <summary>
''' Entity with only an integer Id, referenced by Artikel as its category.
''' </summary>
Public Class Kategorie

    Public Property Id As Integer

End Class
