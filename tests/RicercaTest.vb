Imports System.Text.RegularExpressions
Imports Xunit

Public Class RicercaTest
    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets a fresh Sito without cookies.
    ''' </summary>
    Private ReadOnly sito As New Sito

    Private Function Prodotti() As String()
        ' Takes the cell after each numeric cell, which gives the product names in page order, or
        ' an empty array when no row matches.
        Return Regex.Matches(sito.Html, "<td>\d+</td><td>([^<]*)</td>").Select(Function(m) m.Groups(1).Value).ToArray()
    End Function

    <Fact>
    Public Sub RicercaPerNomeEQuantita()
        sito.Apri("Default.aspx")
        Assert.Contains("Quantità ordinata", sito.Html)
        ' The name is sent with spaces around it, and the expected query string shows it trimmed
        ' and the search turned into a GET address.
        sito.Invia("txtNomeProdotto", " an ", "txtQuantita", "10", "btnRicerca", "Ricerca")
        Assert.Equal("/Default.aspx?NOME=an&QTA=10", sito.Url.PathAndQuery)
        Assert.Equal({"Banane"}, Prodotti())
    End Sub

    <Fact>
    Public Sub QuantitaNonNumericaIgnorata()
        ' "dieci" is not a number, so only the name filter applies and three products containing
        ' "an" remain.
        sito.Apri("Default.aspx?NOME=an&QTA=dieci")
        Assert.Equal({"Banane", "Arance", "Ananas"}, Prodotti())
        ' A name with bracket, percent and asterisk characters must still render the page, with no
        ' matching rows.
        sito.Apri("Default.aspx?NOME=B%5ba%25*")
        Assert.Contains("<title>Prodotti", sito.Html)
        Assert.Empty(Prodotti())
    End Sub

    <Fact>
    Public Sub ResetMostraTuttiIProdotti()
        sito.Apri("Default.aspx?NOME=Mele")
        ' Reset drops the query string and lists all five products.
        sito.Invia("btnReset", "Reset")
        Assert.Equal("/Default.aspx", sito.Url.PathAndQuery)
        Assert.Equal({"Banane", "Arance", "Mele", "Ananas", "Pere"}, Prodotti())
    End Sub
End Class
