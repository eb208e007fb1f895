''' <summary>
''' xUnit tests that run the query helpers against one shared in-memory SQLite database. The
''' constructor opens the connection, builds the schema and seeds two documents with number 1: an RE
''' with a customer, one line and one property, and an AN with no lines. Each test then reads
''' through a fresh context.
''' </summary>
Public Class IntraSellTests

    ''' <summary>
    ''' An in-memory SQLite database lives only while this connection is open, so every context must
    ''' reuse it rather than its own connection string.
    ''' </summary>
    Private ReadOnly Verbindung As New SqliteConnection("Data Source=:memory:")

    Public Sub New()
        Verbindung.Open()
        Using context = NeuerContext()
            context.Database.EnsureCreated()
            Dim zeile As New VorgangArtikel With {.Id = 1, .Artikel = New Artikel With {.ArtNr = 7, .Kategorie = New Kategorie With {.Id = 3}}}
            context.Vorgaenge.Add(New Vorgang With {.Nummer = 1, .Typ = "RE", .Kunde = New Adresse With {.Id = 5}, .Artikeln = New List(Of VorgangArtikel) From {zeile},
                .Eigenschaften = New List(Of VorgangEigenschaft) From {New VorgangEigenschaft With {.Name = "Farbe", .Value = "rot"}}})
            ' Same Nummer as the RE but another Typ keeps the (Nummer, Typ) pair unique; KundNr is
            ' set directly with no Adresse object.
            context.Vorgaenge.Add(New Vorgang With {.Nummer = 1, .Typ = "AN", .KundNr = 5})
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

    <Fact>
    Public Sub LadeVorgangMitKundeUndZeilen()
        Using context = NeuerContext()
            Dim vorgang = LadeVorgang(context, "RE", 1)
            Assert.Equal(5, vorgang.Kunde.Id)
            Assert.Equal(3, vorgang.Artikeln.Single().Artikel.Kategorie.Id)
            Assert.Null(LadeVorgang(context, "LS", 1))
        End Using
    End Sub

    <Fact>
    Public Sub ListVorgangOhneEigenschaften()
        Using context = NeuerContext()
            ' Ordering by Typ puts AN before RE, so line counts read 0 then 1.
            Dim vorgaenge = ListVorgang(context).OrderBy(Function(v) v.Typ).ToList()
            Assert.Equal({0, 1}, vorgaenge.Select(Function(v) v.Artikeln.Count))
            Assert.All(vorgaenge, Sub(v) Assert.Null(v.Eigenschaften))
        End Using
    End Sub

    <Fact>
    Public Sub VorgangMitZeilenUndEigenschaftenZurueck()
        Using context = NeuerContext()
            Dim vorgang = context.Vorgaenge.Include(Function(v) v.Artikeln).Include(Function(v) v.Eigenschaften).Single(Function(v) v.Typ = "RE")
            Assert.Equal(7, vorgang.Artikeln.Single().ArtNr)
            Assert.Equal("rot", vorgang.Eigenschaften.Single().Value)
        End Using
    End Sub

End Class
