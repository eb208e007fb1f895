Public Class IntraSellTests

    Private ReadOnly Verbindung As New SqliteConnection("Data Source=:memory:")

    Public Sub New()
        Verbindung.Open()
        Using context = NeuerContext()
            context.Database.EnsureCreated()
            context.Artikeln.Add(New Artikel With {.ArtNr = 7, .Kategorie = New Kategorie With {.Id = 3}})
            context.SaveChanges()
        End Using
    End Sub

    Private Function NeuerContext() As IntraSellContext
        Return New IntraSellContext(New DbContextOptionsBuilder(Of IntraSellContext)().UseSqlite(Verbindung).Options)
    End Function

    <Fact>
    Public Sub LadeArtikelMitKategorie()
        Using context = NeuerContext()
            Assert.Equal(3, LadeArtikel(context, 7).Kategorie.Id)
            Assert.Null(LadeArtikel(context, 8))
        End Using
    End Sub

End Class
