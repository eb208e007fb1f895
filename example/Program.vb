''' <summary>
''' Command-line example that opens the SQLite file named by the first argument and prints records
''' from it. Two arguments look up one article by number, three look up one document by type and
''' number, and any other count lists every document through Zeige.
''' </summary>
Module Program

    ' dotnet run --project example -- FILE.db [ARTNR | TYP NUMMER]
    Sub Main(args As String())
        Using context As New IntraSellContext(New DbContextOptionsBuilder(Of IntraSellContext)().UseSqlite("Data Source=" & args(0)).Options)
            ' Creates the schema only if the database has none, so a new file works.
            context.Database.EnsureCreated()
            If args.Length = 2 Then
                Dim artikel = LadeArtikel(context, CInt(args(1)))
                Console.WriteLine(If(artikel Is Nothing, "Kein Artikel hat die ArtNr " & args(1), $"Artikel {artikel.ArtNr}, Kategorie {artikel.Kategorie?.Id}"))
            ElseIf args.Length = 3 Then
                Dim vorgang = LadeVorgang(context, args(1), CInt(args(2)))
                If vorgang Is Nothing Then Console.WriteLine("Kein Vorgang gefunden") Else Zeige(vorgang)
            Else
                For Each vorgang In ListVorgang(context)
                    Zeige(vorgang)
                Next
            End If
        End Using
    End Sub

    Sub Zeige(vorgang As Vorgang)
        Console.WriteLine($"{vorgang.Typ} {vorgang.Nummer}, Kunde {vorgang.Kunde.Id}, {vorgang.Datum:d}, Summe {vorgang.Summe}")
        For Each zeile In vorgang.Artikeln
            Console.WriteLine($"  {zeile.ArtNr} {zeile.Bezeichnung}: {zeile.Stk} x {zeile.Preis_Netto}, Kategorie {zeile.Artikel.Kategorie?.Id}")
        Next
    End Sub

End Module
