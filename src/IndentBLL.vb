Imports System.Data
Imports System.Web.Configuration
Imports Npgsql
Imports Cylaza.Sysatro.CAS.Core

Namespace Cylaza.Sysatro.CAS.Domain
    ''' <summary>
    ''' The indent queries of the Rate Editing page, on PostgreSQL (schema.sql) through Npgsql.
    ''' The connection string is the one named IndentDb in web.config.
    ''' </summary>
    Public Class IndentBLL
        ''' <summary>
        ''' Opens a new connection on each call from the IndentDb connection string; the caller owns
        ''' it and must dispose it, as GetTable and SaveTaxRateEditing do with Using.
        ''' </summary>
        Private Shared Function OpenConnection() As NpgsqlConnection
            Dim con As New NpgsqlConnection(WebConfigurationManager.ConnectionStrings("IndentDb").ConnectionString)
            con.Open()
            Return con
        End Function

        ' Runs the query with "@name" / value pairs as its parameters.
        Private Shared Function GetTable(ByVal sql As String, ByVal ParamArray nameValues() As Object) As DataTable
            Dim dt As New DataTable
            Using con As NpgsqlConnection = OpenConnection(), cmd As New NpgsqlCommand(sql, con)
                ' With ("@filter", "a", "@store", "S1") the loop takes i = 0 and i = 2 and adds
                ' @filter = "a" and @store = "S1", so the arguments must come in name, value
                ' order.
                For i As Integer = 0 To nameValues.Length - 1 Step 2
                    cmd.Parameters.AddWithValue(CStr(nameValues(i)), nameValues(i + 1))
                Next
                Using da As New NpgsqlDataAdapter(cmd)
                    da.Fill(dt)
                End Using
            End Using
            Return dt
        End Function

        Public Function GetParamForRateEditing() As DataTable
            ' LIMIT 1 takes a single row of ho_param. With no row the table is empty, and the page
            ' tests expect two decimals then.
            Return GetTable("SELECT hon_inventorydecimal FROM ho_param LIMIT 1")
        End Function

        ''' <summary>Items whose name holds the filter, stocked in the store and, when one is given, in the category.</summary>
        Public Function GetMedList(ByVal filter As String, ByVal storeCode As String, ByVal categoryCode As String) As DataTable
            ' ILIKE matches the filter case-insensitively anywhere in the description, so an empty
            ' filter matches every description. A blank category code lists every category. EXISTS
            ' keeps only items with at least one stock row in the store, and the LEFT JOINs keep
            ' items that have no category or no tax.
            Return GetTable("SELECT i.itc_desc, i.it_code, i.itc_alias, i.mc_code, c.mcc_desc, c.mcc_alias, i.itc_mrpless_stockval, i.tx_code, t.txc_desc, t.txn_salper" &
                            " FROM item i LEFT JOIN med_category c ON c.mc_code = i.mc_code LEFT JOIN tax t ON t.tx_code = i.tx_code" &
                            " WHERE i.itc_desc ILIKE '%' || @filter || '%' AND (@category = '' OR i.mc_code = @category)" &
                            " AND EXISTS (SELECT 1 FROM item_stock s WHERE s.it_code = i.it_code AND s.st_code = @store) ORDER BY i.itc_desc",
                            "@filter", filter, "@category", categoryCode, "@store", storeCode)
        End Function

        Public Function GetTax(ByVal filter As String) As DataTable
            ' txn_salper is the percent that the tax lookup hands back along with the code.
            Return GetTable("SELECT tx_code, txc_desc, txn_salper FROM tax WHERE txc_desc ILIKE '%' || @filter || '%' ORDER BY txc_desc", "@filter", filter)
        End Function

        ''' <summary>Stores of the head office whose name holds the filter and whose status is the given one.</summary>
        Public Function GetStoreList(ByVal filter As String, ByVal hoCode As String, ByVal status As String) As DataTable
            ' The head office and the status must match exactly; only the name is a partial,
            ' case-insensitive match.
            Return GetTable("SELECT st_code, stc_desc FROM store WHERE ho_code = @ho AND stc_status = @status AND stc_desc ILIKE '%' || @filter || '%' ORDER BY stc_desc",
                            "@ho", hoCode, "@status", status, "@filter", filter)
        End Function

        Public Function GetMedcategory(ByVal filter As String) As DataTable
            Return GetTable("SELECT mc_code, mcc_desc, mcc_alias FROM med_category WHERE mcc_desc ILIKE '%' || @filter || '%' ORDER BY mcc_desc", "@filter", filter)
        End Function

        ''' <summary>The item's stock batches, in one store or, when the store is blank, in all.</summary>
        Public Function GetPHSTStockList(ByVal itemCode As String, ByVal storeCode As String) As DataTable
            ' sale_rate is read twice, as salerate and as revisedrate, so each batch's revised
            ' rate starts at its current sale rate. A blank store code lists the item's batches in
            ' every store. Rows are ordered by document date, then by document number and serial.
            Return GetTable("SELECT s.it_code, s.itc_doctype, s.itc_docno, s.itc_slno, s.itd_docdt, s.batch, s.mrp, s.cost_rate AS costrate," &
                            " s.sale_rate AS salerate, s.sale_rate AS revisedrate, s.tx_code, t.txc_desc AS tax" &
                            " FROM item_stock s LEFT JOIN tax t ON t.tx_code = s.tx_code" &
                            " WHERE s.it_code = @item AND (@store = '' OR s.st_code = @store) ORDER BY s.itd_docdt, s.itc_docno, s.itc_slno",
                            "@item", itemCode, "@store", storeCode)
        End Function

        ''' <summary>
        ''' Sets each batch's sale rate and tax code and keeps its before/after texts, all in one
        ''' transaction. False when any batch is not found or the database fails.
        ''' </summary>
        Public Function SaveTaxRateEditing(ByVal rows As List(Of OutletRateEditingDto), ByVal itemCode As String) As Boolean
            Try
                ' One transaction covers every row, and it is committed only after the last row
                ' succeeds. Leaving the Using block without Commit, by the early return or by an
                ' exception, disposes the transaction uncommitted, so no batch keeps its change.
                Using con As NpgsqlConnection = OpenConnection(), tran As NpgsqlTransaction = con.BeginTransaction()
                    For Each row As OutletRateEditingDto In rows
                        ' The UPDATE's RETURNING rows feed the INSERT, so a log row is written
                        ' only for a batch that the key matched. The count from ExecuteNonQuery is
                        ' therefore the number of log rows, and zero means the batch was not
                        ' found.
                        Using cmd As New NpgsqlCommand("WITH batch AS (UPDATE item_stock SET sale_rate = @rate, tx_code = @tax" &
                                                       " WHERE it_code = @item AND itc_docno = @docno AND itc_doctype = @doctype AND itc_slno = @slno RETURNING it_code)" &
                                                       " INSERT INTO rate_edit_log (it_code, itc_docno, itc_doctype, itc_slno, original_mrp, prev_value, curr_value)" &
                                                       " SELECT @item, @docno, @doctype, @slno, @original, @prev, @curr FROM batch", con, tran)
                            ' Mrp carries the new sale rate, and OriginalMrp goes only to the log.
                            ' In the page tests batch D1 goes from 15 to 18.5, and the log keeps
                            ' 15 as original_mrp.
                            cmd.Parameters.AddWithValue("@rate", row.Mrp)
                            cmd.Parameters.AddWithValue("@tax", row.TaxCode)
                            ' The item code comes from the argument, not from the row, so every
                            ' row of one call updates batches of that item.
                            cmd.Parameters.AddWithValue("@item", itemCode)
                            cmd.Parameters.AddWithValue("@docno", row.ItemDocNo)
                            cmd.Parameters.AddWithValue("@doctype", row.DocType)
                            cmd.Parameters.AddWithValue("@slno", row.SlNo)
                            cmd.Parameters.AddWithValue("@original", row.OriginalMrp)
                            cmd.Parameters.AddWithValue("@prev", row.PrevValue)
                            cmd.Parameters.AddWithValue("@curr", row.CurrValue)
                            If cmd.ExecuteNonQuery() = 0 Then Return False
                        End Using
                    Next
                    tran.Commit()
                End Using
                Return True
            Catch ex As Exception
                Dim _genFun As New GenFunction
                ' The exception goes to the log file, and callers see only the False.
                _genFun.AddToLogFile("Method : SaveTaxRateEditing , Exception: " & ex.Message, ex, "", "")
                Return False
            End Try
        End Function
    End Class
End Namespace
