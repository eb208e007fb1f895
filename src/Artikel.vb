''' <summary>
''' Entity keyed by article number, optionally linked to one Kategorie.
''' </summary>
Public Class Artikel

    <Key>
    Public Property ArtNr As Integer

    Public Property Kategorie As Kategorie

End Class
