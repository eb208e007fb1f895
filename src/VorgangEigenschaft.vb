' Stores a named text value attached to a transaction given by number and type, with the number
' kept in the Nummer column and the creation time defaulting to construction.
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema

<Table("buchVorgaengeEigenschaften")>
Public Class VorgangEigenschaft

    Public Sub New()
        ErstelltAm = DateTime.Now
    End Sub

    <Key, Column(Order:=1)>
    Public Property Id As Integer

    <Column("Nummer")>
    Public Property VorgangNummer As Integer

    Public Property VorgangTyp As String

    Public Property Vorgang As Vorgang

    Public Property Name As String

    Public Property Value As String

    Public Property ErstelltAm As DateTime

End Class
