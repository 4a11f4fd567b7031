Imports System.Web
Imports System.Globalization

Public Class _Default
    Inherits System.Web.UI.Page

    Dim strSQLDataSource As String = ""
    Dim strSQLDataSource_Filter As String = ""

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        'Se è presente il filtro lo uso per filtrare nella pagina. 
        Dim strNome As String = Request.QueryString("NOME")
        Dim strQuantita As String = Request.QueryString("QTA")
        If Not String.IsNullOrEmpty(strNome) OrElse Not String.IsNullOrEmpty(strQuantita) Then
            SqlDataSource1.FilterExpression = CreaFiltro(strNome, strQuantita)
        End If

    End Sub

    Private Function CreaFiltro(ByVal nome As String, ByVal quantita As String) As String
        Dim strFILTRO As String = String.Empty
        nome = If(nome, String.Empty).Trim
        quantita = If(quantita, String.Empty).Trim
        If nome.Length > 0 Then
            strFILTRO = strFILTRO & "NomeProdotto like '%" & Text.RegularExpressions.Regex.Replace(nome.Replace("'", "''"), "[\[\]%*]", "[$0]") & "%' AND "
        End If

        Dim q As Decimal
        If quantita.Length > 0 AndAlso Decimal.TryParse(quantita, NumberStyles.Number, CultureInfo.InvariantCulture, q) Then
            strFILTRO = strFILTRO & "QuantitàOrdinata = " & q.ToString(CultureInfo.InvariantCulture) & " AND "
        End If

        'Rimuovo l'ultimo AND rimasto
        If strFILTRO.EndsWith(" AND ") Then
            strFILTRO = strFILTRO.Substring(0, strFILTRO.Length - 5)
        End If
        Return strFILTRO
    End Function

    ''' <summary>
    ''' Evento al click del btnRicerca.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Sub btnRicerca_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRicerca.Click

        'E' stato necessario fare una query sudata. 
        'Perchè è stato necessario utilizzare le virgolette nel filtro, ho dovuto fare.
        'uso di questo sistema.


        'Qui concateno il filtro
        Me.txtNomeProdotto.Text = Me.txtNomeProdotto.Text.Trim
        Me.txtQuantita.Text = Me.txtQuantita.Text.Trim
        Dim strFILTRO As String = CreaFiltro(Me.txtNomeProdotto.Text, Me.txtQuantita.Text)

        'Conservo la query originale . 
        strSQLDataSource = SqlDataSource1.SelectCommand
        strSQLDataSource_Filter = strFILTRO

        SqlDataSource1.FilterExpression = strFILTRO

        'REDIRECT per resettare la pagina
        Response.Redirect("~/Default.aspx?NOME=" & HttpUtility.UrlEncode(Me.txtNomeProdotto.Text) & "&QTA=" & HttpUtility.UrlEncode(Me.txtQuantita.Text))

    End Sub


    ''' <summary>
    ''' Evento al click del btnReset. 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Sub btnReset_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnReset.Click
        'Resetto tutti i campi e il datasource
        Me.txtNomeProdotto.Text = ""
        Me.txtQuantita.Text = ""
        SqlDataSource1.FilterExpression = String.Empty
        Response.Redirect("~/Default.aspx")
    End Sub


End Class
