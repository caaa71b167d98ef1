Imports System.Net
Imports Xunit

''' <summary>The page's server-side jobs, over HTTP with the page's own form fields and posts.</summary>
Public Class PageTests
    ''' <summary>
    ''' This is the name prefix of the first batch row's controls in the repeater; the second row's
    ''' prefix is rptRateEditing$ctl02$.
    ''' </summary>
    Private Const Row1 As String = "rptRateEditing$ctl01$"

    <Fact>
    Public Sub OpenPage_SignedIn_RendersWithStoredDecimalsOrTwo()
        ' With no ho_param row the page still renders and rounds to two places.
        Site.Sql("DELETE FROM ho_param")
        Dim page As PageSession = PageSession.SignedIn("U1", "H1")
        Dim html As String = page.Open()
        Assert.Contains("Rate Editing", html)
        Assert.Contains("id=""txtStore""", html)
        Assert.Contains("id=""btSave""", html)
        Assert.Contains("<th style=""width: 20%;"">Revised Sale Rate</th>", html)
        Assert.Equal("2", page.Value("hdnDecimalRound"))

        Site.SetDecimals(3)
        ' A new visit opens the page afresh after the parameter row changes to 3.
        page = PageSession.SignedIn("U1", "H1")
        page.Open()
        Assert.Equal("3", page.Value("hdnDecimalRound"))
    End Sub

    <Fact>
    Public Sub OpenPage_NotSignedIn_GoesToSignIn()
        ' The client does not follow redirects, so the test sees the 302 and its Location as the
        ' server sent them.
        Dim response = New PageSession().GetResponse(Site.PageUrl)
        Assert.Equal(HttpStatusCode.Found, response.StatusCode)
        Assert.Equal("/Login.aspx", response.Headers.Location.OriginalString)
    End Sub

    <Fact>
    Public Sub LoadAjax_Store_ListsOnlyTheSessionsHeadOffice()
        Dim id As String = Site.Seed(), other As String = Site.Seed()
        Dim page As PageSession = PageSession.SignedIn("U" & id, "H" & id)
        ' The lower-case filter still finds "Store {id}", and the matched text is wrapped in a red
        ' span. The other seed's store belongs to H{other}, so it is left out.
        Dim list As String = page.LoadAjax("Type", "Store", "sFilter", "store")
        Assert.Contains("javascript:SelectStore('Store " & id & "','S" & id & "');", list)
        Assert.Contains("<span style='color:red'>store</span> " & id, list)
        Assert.DoesNotContain(other, list)
    End Sub

    <Fact>
    Public Sub LoadAjax_Category_ListsMatchingCategories()
        Dim id As String = Site.Seed()
        Dim page As PageSession = PageSession.SignedIn("U" & id, "H" & id)
        Assert.Contains("javascript:SelectCategory('Category " & id & "','C" & id & "');", page.LoadAjax("Type", "Category", "sFilter", id))
    End Sub

    <Fact>
    Public Sub LoadAjax_Items_KeepsToTheStoreAndCategory()
        Dim id As String = Site.Seed(), other As String = Site.Seed()
        ' A second item of another category in the same store.
        Site.Sql("INSERT INTO item VALUES ('J' || @p0, 'Item ' || @p0 || ' syrup', NULL, 'C' || @p1, NULL, 'Y');" &
                 " INSERT INTO item_stock VALUES ('J' || @p0, 'GRN', 'D3' || @p0, 1, 'S' || @p0, NULL, 'B3', 5, 4, 4.5, NULL)", id, other)
        Dim page As PageSession = PageSession.SignedIn("U" & id, "H" & id)
        ' With a blank category filter, both items of store S{id} are listed. The other seed's
        ' item is stocked only in S{other}, so it is not. SelectMedicine gets the name, code and
        ' alias, then the category code, name and alias, then the flag, the tax code and name, and
        ' the percent at two places.
        Dim inStore As String = page.LoadAjax("Type", "Items", "sFilter", "item", "sStoreFilter", "S" & id, "sCatFilter", "")
        Assert.Contains("javascript:SelectMedicine('Item " & id & "','I" & id & "','IA" & id & "','C" & id & "','Category " & id & "','CA" & id & "','Y','T" & id & "','Tax5 " & id & "','5.00');", inStore)
        Assert.Contains("'J" & id & "'", inStore)
        Assert.DoesNotContain("I" & other, inStore)
        ' Naming category C{id} leaves out J{id}, whose category is C{other}.
        Dim inCategory As String = page.LoadAjax("Type", "Items", "sFilter", "item", "sStoreFilter", "S" & id, "sCatFilter", "C" & id)
        Assert.Contains("'I" & id & "'", inCategory)
        Assert.DoesNotContain("J" & id, inCategory)
    End Sub

    <Fact>
    Public Sub LoadAjax_TaxAndRepTax_ListTaxesAndHandBackTheBox()
        Dim id As String = Site.Seed()
        Dim page As PageSession = PageSession.SignedIn("U" & id, "H" & id)
        ' CtrlId comes back as the last argument of the select script, so the answer fills the box
        ' that asked. The percent comes with two places.
        Assert.Contains("javascript:SelectTax('Tax12 " & id & "','U" & id & "','12.00','txtTax');", page.LoadAjax("Type", "Tax", "sFilter", "tax12 " & id, "CtrlId", "txtTax"))
        Dim rowBox As String = "rptRateEditing_ctl01_txtReviTaxCode_0"
        Assert.Contains("javascript:SelectRepTax('Tax5 " & id & "','T" & id & "','5.00','" & rowBox & "');", page.LoadAjax("Type", "RepTax", "sFilter", "tax5 " & id, "CtrlId", rowBox))
    End Sub

    <Fact>
    Public Sub LoadAjax_ErrorPaths()
        Dim notSignedIn As New PageSession()
        Assert.Contains("Session Expired", notSignedIn.LoadAjax("Type", "Store", "sFilter", "a"))
        Dim page As PageSession = PageSession.SignedIn("U1", "H1")
        ' A fresh GUID matches no category, and a call without sFilter answers exactly "Error
        ' Happens".
        Assert.Contains("No Data Found", page.LoadAjax("Type", "Category", "sFilter", Guid.NewGuid().ToString()))
        Assert.Equal("Error Happens", page.LoadAjax("Type", "Store"))
    End Sub

    <Fact>
    Public Sub ItemDetails_ListsBatchesAtStoredDecimals_AndLocksTheBoxes()
        Site.SetDecimals(3)
        Dim id As String = Site.Seed()
        Dim page As PageSession = PageSession.OpenItem(id)
        Assert.Equal("B1" & id, page.Value(Row1 & "hdnBatch"))
        ' With three places stored, the rates come as 15.000, 10.000 and 16.500. The store box is
        ' then disabled, and no warning script runs.
        Assert.Equal("15.000", page.Value(Row1 & "hdnSaleRate"))
        Assert.Equal("10.000", page.Value(Row1 & "hdnCostRate"))
        Assert.Equal("16.500", page.Value("rptRateEditing$ctl02$hdnSaleRate"))
        Assert.Contains("Tax5 " & id, page.Html)
        Assert.Matches("id=""txtStore""[^>]*disabled=""disabled""", page.Html)
        Assert.Empty(page.Scripts)
    End Sub

    <Fact>
    Public Sub ItemDetails_WithoutStockOrStore_Warns()
        Dim id As String = Site.Seed()
        Site.Sql("DELETE FROM item_stock WHERE it_code = 'I' || @p0", id)
        Dim page As PageSession = PageSession.OpenItem(id)
        Assert.Contains("ShowError('Warning','No stock found for this item');", page.Scripts)
        ' Post keeps the earlier form fields and changes only the ones given; here it clears the
        ' store.
        page.Post("btnItemDetails", "txtStore", "", "hdnStore", "")
        Assert.Contains("ShowError('Warning','Select any store');", page.Scripts)
    End Sub

    <Fact>
    Public Sub Save_StoresTheNewRateTaxAndBeforeAfterRecord()
        Site.SetDecimals(2)
        Dim id As String = Site.Seed()
        Dim page As PageSession = PageSession.OpenItem(id)
        ' Only the first row is edited, so D1 gets 18.5 and tax U while D2 keeps 16.5 and tax T.
        page.Post("btSave", Row1 & "txtReviTaxCode", "Tax12 " & id, Row1 & "hdnReviTaxCode", "U" & id, Row1 & "txtRate", "18.5")
        Assert.Contains("ShowError('Info','Data saved successfully');", page.Scripts)
        Assert.Equal("18.5000|U" & id, Site.Sql("SELECT sale_rate || '|' || tx_code FROM item_stock WHERE itc_docno = 'D1' || @p0", id))
        Assert.Equal("16.5000|T" & id, Site.Sql("SELECT sale_rate || '|' || tx_code FROM item_stock WHERE itc_docno = 'D2' || @p0", id))
        ' The log keeps the old sale rate 15 as original_mrp. The before text has the rate at two
        ' places, and the after text has 18.5 as it was typed.
        Assert.Equal("15.0000|( Item " & id & " Batch : B1" & id & " Sale Rate : 15.00 Tax : Tax5 " & id & " Tax Code : T" & id & " )|" &
                     "( Item " & id & " Batch : B1" & id & " Sale Rate : 18.5 Tax : Tax12 " & id & " Tax Code : U" & id & " )",
                     Site.Sql("SELECT original_mrp || '|' || prev_value || '|' || curr_value FROM rate_edit_log WHERE itc_docno = 'D1' || @p0", id))
        ' The page is cleared for the next item.
        Assert.Equal("", page.Value("txtStore"))
        Assert.DoesNotContain("hdnBatch", page.Html)
    End Sub

    <Fact>
    Public Sub Save_RefusesIncompleteOrUnderCostRows()
        ' Seed("N") stores N as itc_mrpless_stockval. None of the refusals below writes a
        ' rate_edit_log row for the item.
        Dim id As String = Site.Seed("N")
        Dim page As PageSession = PageSession.OpenItem(id)
        page.Post("btSave", Row1 & "txtReviTaxCode", "Tax12 " & id, Row1 & "hdnReviTaxCode", "U" & id, Row1 & "txtRate", "")
        Assert.Contains("ShowError('Warning','Enter the revised sale rate');", page.Scripts)
        ' The tax from the previous post stays in the form, and 9 is below the batch's cost rate
        ' of 10.
        page.Post("btSave", Row1 & "txtRate", "9")
        Assert.Contains("ShowError('Warning','Revised sale rate should be greater than or equal to cost rate');", page.Scripts)
        ' With the first row's tax and rate both blank, the page finds nothing to save.
        page.Post("btSave", Row1 & "txtReviTaxCode", "", Row1 & "hdnReviTaxCode", "", Row1 & "txtRate", "")
        Assert.Contains("ShowError('Warning','No data to save');", page.Scripts)
        Assert.Equal(0L, Site.Sql("SELECT count(*) FROM rate_edit_log WHERE it_code = 'I' || @p0", id))
    End Sub

    <Theory>
    <InlineData("btnCancel")>
    <InlineData("btnReset")>
    Public Sub CancelAndReset_ClearThePage(ByVal button As String)
        Dim id As String = Site.Seed()
        Dim page As PageSession = PageSession.OpenItem(id)
        page.Post(button)
        Assert.Equal("", page.Value("txtStore"))
        Assert.Equal("", page.Value("hdnItem"))
        Assert.DoesNotContain("hdnBatch", page.Html)
        ' After Cancel or Reset no box is disabled any more, unlike after the item's batches were
        ' shown.
        Assert.DoesNotMatch("disabled=", page.Html)
    End Sub
End Class
