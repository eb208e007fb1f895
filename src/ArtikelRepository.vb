' Looks up one article by its number with its category loaded eagerly, returning Nothing when none
' matches.
Imports Microsoft.EntityFrameworkCore

#Region "Repository"
Public Module ArtikelRepository

    Public Function LadeArtikel(context As IntraSellContext, ArtNr As Integer) As Artikel

        Return (From p In context.Artikeln.Include(Function(k) k.Kategorie) Where p.ArtNr = ArtNr Select p).FirstOrDefault
    End Function

End Module
#End Region
