' Code-behind for a page where the user picks a store, an optional category and an item, loads
' that item's stock rows into a repeater, and enters a revised sale rate and tax code for chosen
' rows. The lookup boxes are fed by LoadAjax, a shared page web method that returns HTML lists
' whose links call client functions such as SelectMedicine with each row's values. btnItemDetails
' fills the repeater through FillRepeater, which locks the selection fields. btSave_Click checks
' every row, collects the complete ones as OutletRateEditingDto objects and passes them with the
' item code to IndentBLL.SaveTaxRateEditing. TempClear resets the item part of the form and is
' shared by save, cancel and reset; failures are logged and shown through the client ShowError
' function.
Imports System.Data
Imports System.Text
Imports Cylaza.Sysatro.CAS
Imports Cylaza.Sysatro.CAS.Core
Imports Cylaza.Sysatro.CAS.Domain
Imports System.Web
Imports System.Web.Services
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.IO
Imports System.Web.HttpServerUtility
Imports System.Text.RegularExpressions
Partial Class OutletTaxRateEditing
    Inherits System.Web.UI.Page
    Private decimalCount As Decimal
    ''' <summary>
    ''' Shared helper for the session check, client scripts and logging; the catch blocks declare
    ''' their own local copy instead.
    ''' </summary>
    Dim _genFun As New GenFunction
    ''' <summary>
    ''' Used by Page_Load and FillRepeater; btSave_Click and the shared LoadAjax create their own
    ''' IndentBLL.
    ''' </summary>
    Dim _IndentBLL As New IndentBLL
    Dim OpStock As Double = 0
    Dim OpValue As Double = 0
    Private RightsCount As Boolean
    ''' <summary>
    ''' CheckSession runs on every request, postbacks included, before any button handler. The
    ''' decimal setting and the empty repeater are set up only on the first request.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            _genFun.CheckSession()
            If Not IsPostBack Then
                Dim dtParam As New DataTable
                dtParam = _IndentBLL.GetParamForRateEditing
                If Not IsNothing(dtParam) And dtParam.Rows.Count > 0 Then
                    ' Only the first row's HON_INVENTORYDECIMAL is used; with no rows the value
                    ' falls back to 2 places.
                    hdnDecimalRound.Value = dtParam.Rows(0).Item("HON_INVENTORYDECIMAL")
                Else
                    hdnDecimalRound.Value = 2
                End If
                ' An empty DataTable gives the repeater zero items, so a save before item details
                ' are loaded reaches the "No data to save" branch only when an item is picked.
                InitialiseRepeater()
            End If
        Catch ex As Exception
            Dim _genFun As New GenFunction
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " + ex.Message + " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    Protected Sub btSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btSave.ServerClick
        ' This event fires on save
        Dim _IndentBLL As New IndentBLL()
        'on save button means we are trying to save all the revised items.
        Dim ds As New DataTable
        Dim hdnSaleRate As New HtmlInputHidden
        Dim hdnCostRate As New HtmlInputHidden
        Dim hdnTaxCode As New HtmlInputHidden
        Dim hdnBatch As New HtmlInputHidden
        Dim hdnMrp As New HtmlInputHidden
        Dim hdnDocNo As New HtmlInputHidden
        Dim hdnDocType As New HtmlInputHidden
        Dim hdnSLNo As New HtmlInputHidden
        Dim hdnReviTaxCode As New HtmlInputHidden
        Dim hdnOldTaxCode As New HtmlInputHidden
        Dim MRPLessStockVal As String
        Dim Taxcode As String
        Dim SaleRate As Decimal
        Dim txtReviTaxCode As New HtmlInputText
        Dim txtRate As New HtmlInputText
        Dim prev As String
        Dim curr As String
        Dim i As Integer
        Dim lstTaxRateEdit As New List(Of Core.OutletRateEditingDto)


        ' Store and item each count as selected only when both the visible text and the hidden
        ' code are filled, so a name typed but not picked from the lookup list fails here.
        Try
            'Validations
            'store and item cant be empty
            If hdnStore.Value.Trim.Length = 0 Or txtStore.Value.Trim.Length = 0 Then
                _genFun.RunScript(Me, "ShowError('Warning','Select store ');", False)
                txtStore.Focus()
                Exit Sub
            End If
            If txtItem.Value.Length > 0 And hdnItem.Value.Length > 0 Then
                With rptRateEditing
                    ' Each row falls into one of three cases: a revised tax with no rate warns
                    ' "Enter the revised sale rate"; a rate with the tax text or hidden tax code
                    ' missing warns "Select the tax"; all three filled is checked further and
                    ' queued. Rows with nothing entered are skipped. The first failing row stops
                    ' the whole save, so nothing is saved when any row is incomplete. Example:
                    ' rate 12.50 and tax text typed but no code picked gives "Select the tax".
                    For i = 0 To rptRateEditing.Items.Count - 1
                        hdnDocNo = DirectCast(.Items(i).FindControl("hdnDocNo"), HtmlInputHidden)
                        hdnDocType = DirectCast(.Items(i).FindControl("hdnDocType"), HtmlInputHidden)
                        hdnSLNo = DirectCast(.Items(i).FindControl("hdnItcSlno"), HtmlInputHidden)
                        hdnMrp = DirectCast(.Items(i).FindControl("hdnMRP"), HtmlInputHidden)
                        hdnBatch = DirectCast(.Items(i).FindControl("hdnBatch"), HtmlInputHidden)
                        hdnTaxCode = DirectCast(.Items(i).FindControl("hdnTaxCode"), HtmlInputHidden)
                        hdnReviTaxCode = DirectCast(.Items(i).FindControl("hdnReviTaxCode"), HtmlInputHidden)
                        txtReviTaxCode = DirectCast(.Items(i).FindControl("txtReviTaxCode"), HtmlInputText)
                        txtRate = DirectCast(.Items(i).FindControl("txtRate"), HtmlInputText)
                        hdnCostRate = DirectCast(.Items(i).FindControl("hdnCostRate"), HtmlInputHidden)
                        hdnSaleRate = DirectCast(.Items(i).FindControl("hdnSaleRate"), HtmlInputHidden)
                        'item selected and rate selected but no tax selected or tax code selected but no sale rate revise
                        If (Not txtReviTaxCode.Value.Trim.Length = 0 Or Not hdnReviTaxCode.Value.Trim.Length = 0) AndAlso txtRate.Value.Trim.Length = 0 Then
                            _genFun.RunScript(Me, "ShowError('Warning','Enter the revised sale rate');", False)
                            txtRate.Focus()
                            Exit Sub
                        ElseIf txtRate.Value.Trim.Length <> 0 AndAlso (hdnReviTaxCode.Value.Trim.Length = 0 Or txtReviTaxCode.Value.Trim.Length = 0) Then
                            _genFun.RunScript(Me, "ShowError('Warning','Select the tax');", False)
                            txtReviTaxCode.Focus()
                            Exit Sub
                        ElseIf (txtReviTaxCode.Value.Trim.Length <> 0 And hdnReviTaxCode.Value.Trim.Length <> 0 And txtRate.Value.Trim.Length <> 0) Then
                            'all the three ie items,tax code and new rate are selected for revision. The following month end date is showed on click of item details so no need to check the date
                            'revised only new rate
                            If hdnReviTaxCode.Value.Trim.Length = 0 Or txtReviTaxCode.Value.Trim.Length = 0 Then
                                _genFun.RunScript(Me, "ShowError('Warning','Select the tax');", False)
                                txtReviTaxCode.Focus()
                                Exit Sub
                            ElseIf txtRate.Value.Trim.Length = 0 Then
                                _genFun.RunScript(Me, "ShowError('Warning','Enter the revised sale rate');", False)
                                txtRate.Focus()
                                Exit Sub
                            ElseIf Val(txtRate.Value) <= 0 Then
                                _genFun.RunScript(Me, "ShowError('Warning','Revised amount should be greater than zero ');", False)
                                txtRate.Focus()
                                Exit Sub
                            ElseIf hdnMRPLessStk.Value = "N" Then
                                ' hdnMRPLessStk is a page field, not a row field, so this rule
                                ' applies to every row of the item. With flag "N", cost 40 and
                                ' revised rate 35 warns; rate 40 passes. Any other flag value,
                                ' including empty, skips the cost check.
                                If Val(hdnCostRate.Value) > Val(txtRate.Value) Then
                                    _genFun.RunScript(Me, "ShowError('Warning','Revised sale rate should be greater than or equal to cost rate');", False)
                                    txtRate.Focus()
                                    Exit Sub
                                End If
                            End If
                            ' Mrp takes the typed revised rate as entered, OriginalMrp the row's
                            ' current sale rate through Val (non-numeric text becomes 0), and
                            ' TaxCode the hidden revised tax code rather than its display text.
                            Dim objRateEditingDto As New Core.OutletRateEditingDto
                            objRateEditingDto.Mrp = txtRate.Value
                            SaleRate = Val(hdnSaleRate.Value)
                            objRateEditingDto.OriginalMrp = SaleRate
                            objRateEditingDto.TaxCode = hdnReviTaxCode.Value
                            objRateEditingDto.ItemDocNo = hdnDocNo.Value
                            objRateEditingDto.DocType = hdnDocType.Value
                            objRateEditingDto.SlNo = hdnSLNo.Value
                            ' Builds a readable text of the row's old values. For item Syrup,
                            ' batch B1, rate 50, tax label GST 5 and code T1 it gives "( Syrup
                            ' Batch : B1 Sale Rate : 50 Tax : GST 5 Tax Code : T1 )" after
                            ' trimming.
                            prev = " ( "
                            prev += txtItem.Value.Trim
                            prev += " Batch : "
                            prev += hdnBatch.Value.Trim
                            prev += " Sale Rate : "
                            prev += hdnSaleRate.Value
                            prev += " Tax : "
                            ' The old tax text comes from the row's lblTax label, trimmed; the
                            ' DirectCast throws if that control is not a Label, which ends in the
                            ' outer catch.
                            prev &= IIf(IsDBNull(DirectCast(.Items(i).FindControl("lblTax"), Label).Text), "", DirectCast(.Items(i).FindControl("lblTax"), Label).Text.Trim)
                            prev += " Tax Code : "
                            prev += hdnTaxCode.Value
                            prev += " ) "
                            ' Single quotes are removed from the whole text, so "Children's Syrup"
                            ' is stored as "Childrens Syrup".
                            objRateEditingDto.PrevValue = prev.Replace("'", "").Trim
                            ' Same layout as the previous text but with the typed rate
                            ' (untrimmed), the revised tax text and the revised tax code.
                            curr = " ( "
                            curr += txtItem.Value.Trim
                            curr += " Batch : "
                            curr += hdnBatch.Value.Trim
                            curr += " Sale Rate : "
                            curr += txtRate.Value
                            curr += " Tax : "
                            curr += txtReviTaxCode.Value
                            curr += " Tax Code : "
                            curr += hdnReviTaxCode.Value
                            curr += " ) "
                            objRateEditingDto.CurrValue = curr.Replace("'", "").Trim
                            lstTaxRateEdit.Add(objRateEditingDto)
                        End If
                    Next
                End With
                'Checking if item/s found for save
                Dim txt As Object
                ' No row had all three fields filled; focus goes to the first row's revised tax
                ' box when rows exist.
                If lstTaxRateEdit.Count = 0 Then    ' s.No data to save
                    _genFun.RunScript(Me, "ShowError('Warning','No data to save');", False)
                    If rptRateEditing.Items.Count > 0 Then rptRateEditing.Items(0).FindControl("txtReviTaxCode").Focus()
                Else
                    ' The list and the trimmed item code are passed together; the result is acted
                    ' on only when it is a Boolean, so any other returned type leaves the page
                    ' with no message.
                    txt = New IndentBLL().SaveTaxRateEditing(lstTaxRateEdit, hdnItem.Value.Trim)
                    'checking if returned value is True
                    If TypeOf (txt) Is Boolean Then
                        If CBool(txt) Then
                            _genFun.RunScript(Me, "ShowError('Info','Data saved successfully');", False)
                            ' On success the form is cleared the same way as Cancel and Reset:
                            ' item part by TempClear, then store and category.
                            TempClear()
                            txtStore.Value = ""
                            hdnStore.Value = ""
                            txtCategory.Value = ""
                            hdnCategory.Value = ""
                            txtStore.Focus()
                        Else
                            _genFun.RunScript(Me, "ShowError('Error','Failed to save data');", False)
                        End If
                    End If
                End If
            Else
                _genFun.RunScript(Me, "ShowError('Warning','Select any item');", False)
                txtItem.Focus()
                Exit Sub
            End If
        Catch ex As Exception
            ' Exceptions from the row casts, the DTO setters or the save itself all end here and
            ' show the same failure message.
            Dim _genFun As New GenFunction
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " + ex.Message + " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            _genFun.RunScript(Me, "ShowError('Error','Failed to save data');", False)
        End Try
    End Sub
    ''' <summary>
    ''' Called from client script with a string dictionary whose "Type" key picks the list: Items,
    ''' RepTax, Tax, Store or Category. Each branch returns an HTML ul whose links call a client
    ''' Select function; an empty result gives a single "No Data Found" item, and an unknown Type
    ''' gives an empty string. A missing dictionary key throws KeyNotFoundException, which the catch
    ''' turns into "Error Happens".
    ''' </summary>
    <WebMethod()>
    Public Shared Function LoadAjax(ByVal paramData As Dictionary(Of String, String)) As String
        Dim _IndentBLL As New IndentBLL
        Dim dt As New DataTable
        Dim SbOp As New StringBuilder
        SbOp.Append("")
        Try
            ' Len of a missing session value is 0, so an expired session returns the "Session
            ' Expired" list before any lookup runs.
            If Len(HttpContext.Current.Session("UserCode")) <= 0 Then
                SbOp.AppendLine("<Ul>")
                SbOp.AppendLine("<li><a><span style='color:red'>Session Expired</span></a><li>")
                SbOp.AppendLine("</Ul>")
                Return SbOp.ToString
            End If
            Dim mType As String = paramData.Item("Type")
            If mType = "Items" Then
                Dim sFltr As String = ""
                Dim sCat As String = ""
                ' sCatFilter must be present; blank or whitespace becomes an empty category
                ' filter.
                If paramData.Item("sCatFilter").Trim.Length > 0 Then
                    sCat = paramData.Item("sCatFilter").Trim
                End If
                dt = _IndentBLL.GetMedList(paramData.Item("sFilter"), paramData.Item("sStoreFilter"), sCat)
                If dt.Rows.Count > 0 Then
                    SbOp.AppendLine("<Ul>")
                End If
                For Each dr As DataRow In dt.Rows
                    ' The ten arguments must stay in the order the client SelectMedicine expects.
                    ' Each is encoded by JsArg, and the link text is description and alias, such
                    ' as "Paracetamol(P500)", highlighted by HighlightMatch.
                    SbOp.AppendLine("<li><a href=""javascript:SelectMedicine('" & JsArg(dr("ITC_DESC").ToString()) & "','" & JsArg(dr("IT_CODE").ToString()) & "','" & JsArg(dr("ITC_ALIAS").ToString()) & "','" & JsArg(dr("MC_CODE").ToString()) & "','" & JsArg(dr("MCC_DESC").ToString()) & "','" & JsArg(dr("MCC_ALIAS").ToString()) & "','" & JsArg(dr("ITC_MRPLESS_STOCKVAL").ToString()) & "','" & JsArg(dr("TX_CODE").ToString()) & "','" & JsArg(dr("TXC_DESC").ToString()) & "','" & JsArg(dr("TXN_SALPER").ToString()) & "');"">" & HighlightMatch(dr("ITC_DESC").ToString() & "(" & dr("ITC_ALIAS").ToString() & ")", paramData.Item("sFilter")) & "</a></li>")
                Next
                If dt.Rows.Count > 0 Then
                    SbOp.AppendLine("</Ul>")
                Else
                    SbOp.AppendLine("<Ul>")
                    SbOp.AppendLine("<li><a><span style='color:red'>No Data Found</span></a><li>")
                    SbOp.AppendLine("</Ul>")
                End If
            ElseIf mType = "RepTax" Then
                ' RepTax and Tax read the same tax list and differ only in the client function
                ' called; both pass the caller's CtrlId back as the fourth argument.
                dt = _IndentBLL.GetTax(paramData.Item("sFilter"))
                If dt.Rows.Count > 0 Then
                    SbOp.AppendLine("<Ul>")
                End If
                For Each dr As DataRow In dt.Rows
                    SbOp.AppendLine("<li><a href=""javascript:SelectRepTax('" & JsArg(dr("TXC_DESC").ToString()) & "','" & JsArg(dr("TX_CODE").ToString()) & "','" & JsArg(dr("TXN_SALPER").ToString()) & "','" & JsArg(paramData.Item("CtrlId")) & "');"">" & HighlightMatch(dr("TXC_DESC").ToString(), paramData.Item("sFilter")) & "</a></li>")
                Next
                If dt.Rows.Count > 0 Then
                    SbOp.AppendLine("</Ul>")
                Else
                    SbOp.AppendLine("<Ul>")
                    SbOp.AppendLine("<li><a><span style='color:red'>No Data Found</span></a><li>")
                    SbOp.AppendLine("</Ul>")
                End If
            ElseIf mType = "Tax" Then
                dt = _IndentBLL.GetTax(paramData.Item("sFilter"))
                If dt.Rows.Count > 0 Then
                    SbOp.AppendLine("<Ul>")
                End If
                For Each dr As DataRow In dt.Rows
                    SbOp.AppendLine("<li><a href=""javascript:SelectTax('" & JsArg(dr("TXC_DESC").ToString()) & "','" & JsArg(dr("TX_CODE").ToString()) & "','" & JsArg(dr("TXN_SALPER").ToString()) & "','" & JsArg(paramData.Item("CtrlId")) & "');"">" & HighlightMatch(dr("TXC_DESC").ToString(), paramData.Item("sFilter")) & "</a></li>")
                Next
                If dt.Rows.Count > 0 Then
                    SbOp.AppendLine("</Ul>")
                Else
                    SbOp.AppendLine("<Ul>")
                    SbOp.AppendLine("<li><a><span style='color:red'>No Data Found</span></a><li>")
                    SbOp.AppendLine("</Ul>")
                End If
            ElseIf mType = "Store" Then
                ' The store list is also filtered by the session's HoCode and a fixed "1"
                ' argument.
                dt = _IndentBLL.GetStoreList(paramData.Item("sFilter"), HttpContext.Current.Session("HoCode"), "1")
                If dt.Rows.Count > 0 Then
                    SbOp.AppendLine("<Ul>")
                End If
                For Each dr As DataRow In dt.Rows
                    SbOp.AppendLine("<li><a href=""javascript:SelectStore('" & JsArg(dr("STC_DESC").ToString()) & "','" & JsArg(dr("ST_CODE").ToString()) & "');"">" & HighlightMatch(dr("STC_DESC").ToString(), paramData.Item("sFilter")) & "</a></li>")
                Next
                If dt.Rows.Count > 0 Then
                    SbOp.AppendLine("</Ul>")
                Else
                    SbOp.AppendLine("<Ul>")
                    SbOp.AppendLine("<li><a><span style='color:red'>No Data Found</span></a><li>")
                    SbOp.AppendLine("</Ul>")
                End If
            ElseIf mType = "Category" Then
                ' Only sFilter is used here; store and category filters are not passed.
                dt = _IndentBLL.GetMedcategory(paramData.Item("sFilter"))
                If dt.Rows.Count > 0 Then
                    SbOp.AppendLine("<Ul>")
                End If
                For Each dr As DataRow In dt.Rows
                    SbOp.AppendLine("<li><a href=""javascript:SelectCategory('" & JsArg(dr("MCC_DESC").ToString()) & "','" & JsArg(dr("MC_CODE").ToString()) & "');"">" & HighlightMatch(dr("MCC_DESC").ToString(), paramData.Item("sFilter")) & "</a></li>")
                Next
                If dt.Rows.Count > 0 Then
                    SbOp.AppendLine("</Ul>")
                Else
                    SbOp.AppendLine("<Ul>")
                    SbOp.AppendLine("<li><a><span style='color:red'>No Data Found</span></a><li>")
                    SbOp.AppendLine("</Ul>")
                End If
            End If
            Return SbOp.ToString

        Catch ex As Exception
            Dim _genFun As New GenFunction
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " + ex.Message + " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            Return "Error Happens"
        End Try
    End Function

    Private Shared Function JsArg(ByVal value As String) As String
        ' Encodes a value for a single-quoted string argument inside a javascript: href
        Return HttpUtility.HtmlAttributeEncode(HttpUtility.JavaScriptStringEncode(value).Replace("%", "\u0025"))
    End Function

    ''' <summary>
    ''' Its result is already HTML and is placed straight into the link text, so callers must not
    ''' encode it again.
    ''' </summary>
    Private Shared Function HighlightMatch(ByVal text As String, ByVal filter As String) As String
        ' Html-encodes the text and marks the filter text in red
        Dim encodedFilter As String = HttpUtility.HtmlEncode(filter)
        ' The filter is HTML-encoded the same way as the text so it matches the encoded text.
        ' Regex.Escape makes characters such as "." or "(" match literally. An entity of the text,
        ' such as &amp;, is matched whole and kept, so no mark lands inside it. Every match is
        ' case-insensitive and is replaced with the filter's own casing: text "Paracetamol" with
        ' filter "PARA" shows as "PARAcetamol", with PARA in red.
        Return Regex.Replace(HttpUtility.HtmlEncode(text), Regex.Escape(encodedFilter) & "|(&#?\w+;)", Function(m) If(m.Groups(1).Success, m.Value, "<span style='color:red'>" & encodedFilter & "</span>"), RegexOptions.IgnoreCase)
    End Function
    ''' <summary>
    ''' The store is checked before the item, so when both are missing only the store warning shows.
    ''' </summary>
    Protected Sub btnItemDetails_ServerClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnItemDetails.ServerClick
        'This button fires only when both item and store are present
        Try
            ' The test holds only when all four fields have length. A store or item with its text or
            ' its hidden field empty, such as a name typed but not picked from the list, is warned of.
            If txtStore.Value.Length > 0 And hdnStore.Value.Length > 0 And txtItem.Value.Length > 0 And hdnItem.Value.Length > 0 Then
                FillRepeater()
            ElseIf txtStore.Value.Length = 0 Or hdnStore.Value.Length = 0 Then
                _genFun.RunScript(Me, "ShowError('Warning','Select any store');", False)
                Exit Sub
            ElseIf txtItem.Value.Length = 0 Or hdnItem.Value.Length = 0 Then
                _genFun.RunScript(Me, "ShowError('Warning','Select any item');", False)
                Exit Sub
            End If
            ' Reached after FillRepeater whether or not stock was found; the warning branches exit
            ' before it.
            txtTax.Focus()
        Catch ex As Exception
            Dim _genFun As New GenFunction
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " + ex.Message + " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Binding a new empty table leaves the repeater with no items.
    ''' </summary>
    Public Sub InitialiseRepeater()
        ' initialise the rate editing repeater
        Dim dt As New DataTable()
        rptRateEditing.DataSource = dt
        rptRateEditing.DataBind()
    End Sub
    ''' <summary>
    ''' Stock is read by item code with an empty second argument; the selected store is not passed.
    ''' When rows come back, store, category and item are locked while they are shown, and TempClear
    ''' unlocks them.
    ''' </summary>
    Public Sub FillRepeater()
        ' This function will fill the rate editing repeater
        Try
            Dim dt As New DataTable()
            dt = _IndentBLL.GetPHSTStockList(hdnItem.Value.Trim, "")
            ' this datatable contains the stocks for the selected item.
            If dt.Rows.Count > 0 And Not IsNothing(dt) Then
                rptRateEditing.DataSource = dt
                rptRateEditing.DataBind()
                txtStore.Disabled = True
                txtCategory.Disabled = True
                txtItem.Disabled = True
            Else
                'clearing repeater
                rptRateEditing.DataSource = Nothing
                ' Binding Nothing clears any rows from an earlier load, so a later save finds no
                ' items.
                rptRateEditing.DataBind()
                'enable editing on selection fields 
                txtStore.Disabled = False
                txtCategory.Disabled = False
                txtItem.Disabled = False
                _genFun.RunScript(Me, "ShowError('Warning','No stock found for this item');", False)
            End If
        Catch ex As Exception
            Dim _genFun As New GenFunction
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " + ex.Message + " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' DBNull gives an empty string; any other value, Nothing included, goes to
    ''' GenFunction.GetDateString with the dd/MM/yyyy pattern.
    ''' </summary>
    Protected Function DateNULLcheck(ByVal ObjDate) As String
        'If it is DBNull it returns an empty string
        If IsDBNull(ObjDate) Then
            DateNULLcheck = ""
        Else
            Dim _genFun As New GenFunction
            DateNULLcheck = _genFun.GetDateString(ObjDate, "dd/MM/yyyy")
        End If
    End Function

    ''' <summary>
    ''' Clears the item, tax, revised value and MRP flag, resets cmdOption to its first entry and
    ''' empties the repeater; store and category are left for the caller to clear.
    ''' </summary>
    Protected Sub TempClear()
        'clearing the usercontrol and repeater 
        txtItem.Value = ""
        hdnItem.Value = ""
        hdnTax.Value = ""
        txtTax.Value = ""
        txtRevVal.Value = ""
        hdnMRPLessStk.Value = ""
        cmdOption.SelectedIndex = 0
        rptRateEditing.DataSource = Nothing
        rptRateEditing.DataBind()
        'enable editing on selection fields 
        txtStore.Disabled = False
        txtCategory.Disabled = False
        txtItem.Disabled = False
    End Sub

    ''' <summary>
    ''' Does the same full clear as a successful save and btnReset.
    ''' </summary>
    Protected Sub btnCancel_ServerClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.ServerClick
        'Cancel button event
        'to clear the page
        TempClear()
        txtStore.Value = ""
        hdnStore.Value = ""
        txtCategory.Value = ""
        hdnCategory.Value = ""
        txtStore.Focus()
    End Sub

    ''' <summary>
    ''' Same steps as btnCancel, so both buttons leave the form in the same state.
    ''' </summary>
    Protected Sub btnReset_ServerClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnReset.ServerClick
        'to clear the page
        TempClear()
        txtStore.Value = ""
        hdnStore.Value = ""
        txtCategory.Value = ""
        hdnCategory.Value = ""
        txtStore.Focus()
    End Sub
End Class
