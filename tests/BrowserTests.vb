Imports System.IO
Imports OpenQA.Selenium
Imports OpenQA.Selenium.Chrome
Imports OpenQA.Selenium.Support.UI
Imports Xunit

''' <summary>The page in headless Chromium, used as a person does.</summary>
Public Class BrowserTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds the class anew for each test, so each test gets its own browser, which Dispose
    ''' quits.
    ''' </summary>
    Private ReadOnly _driver As ChromeDriver
    Private ReadOnly _wait As WebDriverWait

    Public Sub New()
        Dim options As New ChromeOptions With {.BinaryLocation = "/usr/bin/chromium"}
        ' A profile directory named by a new GUID keeps one run's cookies and session out of the
        ' next. The other switches run Chromium without a window, sandbox, GPU or background
        ' updates.
        options.AddArguments("--headless", "--no-sandbox", "--disable-gpu", "--disable-dev-shm-usage", "--no-first-run",
                             "--disable-background-networking", "--disable-component-update", "--disable-sync",
                             "--user-data-dir=" & Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString()))
        _driver = New ChromeDriver(ChromeDriverService.CreateDefaultService("/usr/bin", "chromedriver"), options)
        ' Every wait below polls for up to 20 seconds and then throws.
        _wait = New WebDriverWait(_driver, TimeSpan.FromSeconds(20))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _driver.Quit()
    End Sub

    ''' <summary>
    ''' The codes U{id} and H{id} match the head office that Site.Seed gives store S{id}, so the
    ''' store lookup can find that store. The wait for txtStore marks the Rate Editing page as
    ''' loaded.
    ''' </summary>
    Private Sub SignIn(ByVal id As String)
        _driver.Navigate().GoToUrl(Site.BaseUrl & "/Login.aspx")
        _driver.FindElement(By.Name("UserCode")).SendKeys("U" & id)
        _driver.FindElement(By.Name("HoCode")).SendKeys("H" & id)
        _driver.FindElement(By.CssSelector("input[type=submit]")).Click()
        _wait.Until(Function(d) d.FindElements(By.Id("txtStore")).Count > 0)
    End Sub

    ' Types into the box and picks the first entry of the list that shows under it.
    Private Sub Pick(ByVal box As IWebElement, ByVal text As String)
        box.Clear()
        box.SendKeys(text)
        ' The lookup list fills after the typing, so the test waits until it holds a link and is
        ' shown. The first link is taken, which is why each search text includes the seeded id.
        _wait.Until(Function(d) d.FindElements(By.CssSelector("#divLookupList a[href]")).Count > 0 AndAlso d.FindElement(By.Id("divLookupList")).Displayed)
        _driver.FindElement(By.CssSelector("#divLookupList a[href]")).Click()
    End Sub

    ''' <summary>
    ''' Matches every input whose id contains the part, in page order, so index 0 is the first batch
    ''' row.
    ''' </summary>
    Private Function Rows(ByVal idPart As String) As IReadOnlyList(Of IWebElement)
        Return _driver.FindElements(By.CssSelector("input[id*='" & idPart & "']"))
    End Function

    Private Sub PickItem(ByVal id As String)
        Pick(_driver.FindElement(By.Id("txtStore")), "Store " & id)
        Pick(_driver.FindElement(By.Id("txtCategory")), "Category " & id)
        Pick(_driver.FindElement(By.Id("txtItem")), "Item " & id)
        ' Two rate boxes mean that both seeded batches, D1 and D2, are listed.
        _wait.Until(Function(d) Rows("txtRate").Count = 2)
    End Sub

    <Fact>
    Public Sub ReviseAndSave_AsAPersonDoes()
        Site.SetDecimals(2)
        Dim id As String = Site.Seed()
        ' An item code with a quote, a percent sign and a space reaches the page as it is stored.
        Site.Sql("INSERT INTO item SELECT 'I''5% ' || @p0, itc_desc, itc_alias, mc_code, tx_code, itc_mrpless_stockval FROM item WHERE it_code = 'I' || @p0;" &
                 " UPDATE item_stock SET it_code = 'I''5% ' || @p0 WHERE it_code = 'I' || @p0; DELETE FROM item WHERE it_code = 'I' || @p0", id)
        SignIn(id)
        PickItem(id)
        Assert.Equal("Category " & id, _driver.FindElement(By.Id("txtCategory")).GetAttribute("value"))

        Pick(_driver.FindElement(By.Id("txtTax")), "Tax12 " & id)
        _driver.FindElement(By.Id("txtRevVal")).SendKeys("10")
        _driver.FindElement(By.CssSelector("#cmdOption option[value=A]")).Click()
        _driver.FindElement(By.Id("btnApply")).Click()
        ' Option A with 10% raises each sale rate: 15 × 1.10 = 16.50 and 16.5 × 1.10 = 18.15,
        ' shown at the two decimals set above.
        Assert.Equal({"16.50", "18.15"}, Rows("txtRate").Select(Function(e) e.GetAttribute("value")))
        Assert.Equal("Tax12 " & id, Rows("txtReviTaxCode")(1).GetAttribute("value"))

        ' A row's own tax can still be changed after Apply; the save then keeps Tax5 (T) on D1 and
        ' Tax12 (U) on D2.
        Pick(Rows("txtReviTaxCode")(0), "Tax5 " & id)
        Assert.Equal("Tax5 " & id, Rows("txtReviTaxCode")(0).GetAttribute("value"))
        _driver.FindElement(By.Id("btSave")).Click()
        _wait.Until(Function(d) d.FindElement(By.Id("divErrorMessage")).Text = "Data saved successfully")
        Assert.Equal("16.5000|T" & id, Site.Sql("SELECT sale_rate || '|' || tx_code FROM item_stock WHERE itc_docno = 'D1' || @p0", id))
        Assert.Equal("18.1500|U" & id, Site.Sql("SELECT sale_rate || '|' || tx_code FROM item_stock WHERE itc_docno = 'D2' || @p0", id))
        Assert.Equal("", _driver.FindElement(By.Id("txtStore")).GetAttribute("value"))
    End Sub

    <Fact>
    Public Sub ClientChecks_RateBoxApplyAndClose()
        Dim id As String = Site.Seed()
        SignIn(id)
        PickItem(id)
        Rows("txtRate")(0).SendKeys("1a2.5.3")
        ' The rate box drops the letter and the second point as they are typed, so 1a2.5.3 becomes
        ' 12.53.
        Assert.Equal("12.53", Rows("txtRate")(0).GetAttribute("value"))

        ' The item brought its tax into the Apply bar; the revision % is missing.
        _driver.FindElement(By.Id("btnApply")).Click()
        Assert.Equal("Enter the revision %", _driver.FindElement(By.Id("divErrorMessage")).Text)

        ' Close closes a window that the program opened.
        _driver.ExecuteScript("window.open(arguments[0]);", _driver.Url)
        ' Handle 1 is the window just opened; once Close shuts it, only the first window remains.
        _driver.SwitchTo().Window(_driver.WindowHandles(1))
        _wait.Until(Function(d) d.FindElements(By.Id("btnClose")).Count > 0)
        _driver.FindElement(By.Id("btnClose")).Click()
        _wait.Until(Function(d) d.WindowHandles.Count = 1)
    End Sub
End Class
