Public Class IntraSellContext
    Inherits DbContext

    Public Sub New(options As DbContextOptions(Of IntraSellContext))
        MyBase.New(options)
    End Sub

    Public Property Artikeln As DbSet(Of Artikel)

    Public Property Vorgaenge As DbSet(Of Vorgang)

    Protected Overrides Sub OnModelCreating(modelBuilder As ModelBuilder)
        modelBuilder.Entity(Of Vorgang).HasKey("Nummer", "Typ", "KundNr")
        modelBuilder.Entity(Of VorgangArtikel).HasKey("Id", "Nummer", "Typ", "ArtNr")
    End Sub

End Class
