''' <summary>
''' EF Core context for articles and documents, with composite keys and document relations
''' configured by hand.
''' </summary>
Public Class IntraSellContext
    Inherits DbContext

    Public Sub New(options As DbContextOptions(Of IntraSellContext))
        MyBase.New(options)
    End Sub

    Public Property Artikeln As DbSet(Of Artikel)

    Public Property Vorgaenge As DbSet(Of Vorgang)

    Protected Overrides Sub OnModelCreating(modelBuilder As ModelBuilder)
        ' The key includes KundNr, yet the relations below target (Nummer, Typ), which EF Core
        ' makes an alternate key, so that pair must also be unique.
        modelBuilder.Entity(Of Vorgang).HasKey("Nummer", "Typ", "KundNr")
        modelBuilder.Entity(Of VorgangArtikel).HasKey("Id", "Nummer", "Typ", "ArtNr")
        modelBuilder.Entity(Of VorgangArtikel).HasOne(Function(a) a.Vorgang).WithMany(Function(v) v.Artikeln).HasForeignKey("Nummer", "Typ").HasPrincipalKey("Nummer", "Typ")
        modelBuilder.Entity(Of VorgangEigenschaft).HasOne(Function(e) e.Vorgang).WithMany(Function(v) v.Eigenschaften).HasForeignKey("VorgangNummer", "VorgangTyp").HasPrincipalKey("Nummer", "Typ")
    End Sub

End Class
