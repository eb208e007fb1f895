' Represents one line item of a transaction in the buchVorgang-Artikel table, linking a
' transaction number and type to an article and holding quantity, net and gross price, tax amount
' and rate, plus its own name and description.
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema

<Table("buchVorgang-Artikel")>
Public Class VorgangArtikel

    <Key, Column(Order:=1)>
    Public Property Id As Integer

    <Key, Column(Order:=2)>
    Public Property Nummer As Integer

    <Key, Column(Order:=3)>
    Public Property Typ As String

    <Key, Column(Order:=4), ForeignKey("Artikel")>
    Public Property ArtNr As Integer

    Public Property Artikel As Artikel

    Public Property Vorgang As Vorgang

    Public Property Stk As Decimal

    Public Property Preis_Netto As Decimal

    Public Property Preis_Brutto As Decimal

    Public Property MWST As Decimal

    Public Property Bezeichnung As String

    Public Property Beschreibung As String

    Public Property MWSTSatz As Integer

End Class
