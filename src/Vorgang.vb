' Maps a transaction record to the buchVorgang table and provides queries that eagerly load each
' transaction's customer, its line items, each item's article and that article's category.
' LadeVorgang picks a single record by number and type, while ListVorgang hands back the same
' loading shape over all records.
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema
Imports Microsoft.EntityFrameworkCore

#Region "Repository"
Public Module VorgangRepository

    ''' <summary>
    ''' Returns Nothing when no record has both the given number and type, since the number alone
    ''' does not identify a record here.
    ''' </summary>
    Public Function LadeVorgang(context As IntraSellContext, typ As String, nummer As Integer) As Vorgang

        Return (From p In context.Vorgaenge.Include(Function(k) k.Kunde).Include(Function(i) i.Artikeln).ThenInclude(Function(va) va.Artikel).ThenInclude(Function(k) k.Kategorie) Where p.Nummer = nummer AndAlso p.Typ.Equals(typ) Select p).FirstOrDefault
    End Function

    ''' <summary>
    ''' The query is not run until it is enumerated, so callers can add filters or paging before it
    ''' reaches the database.
    ''' </summary>
    Public Function ListVorgang(context As IntraSellContext) As IQueryable(Of Vorgang)

        Return From p In context.Vorgaenge.Include(Function(i) i.Kunde).Include(Function(i) i.Artikeln).ThenInclude(Function(va) va.Artikel).ThenInclude(Function(k) k.Kategorie) Select p
    End Function

End Module
#End Region

<Table("buchVorgang")>
Public Class Vorgang

    Public Sub New()
        Datum = DateTime.Now
    End Sub

    <Key, Column(Order:=1)>
    Public Property Nummer As Integer

    <Key, Column(Order:=2)>
    Public Property Typ As String

    <Key, Column(Order:=3), ForeignKey("Kunde")>
    Public Property KundNr As Integer

    Public Property Kunde As Adresse

    Public Property Summe As Decimal?

    Public Property SummeBrutto As Decimal?

    Public Property SummeMWST As Decimal?

    Public Property Artikeln As List(Of VorgangArtikel)

    Public Property Datum As DateTime

    Public Property Eigenschaften As List(Of VorgangEigenschaft)

    Public Property Zustellzeit As String

    Public Property ZustellzeitBestaetigt As String

End Class
