Imports System.Web
Imports Cylaza.Mediware.CAS.Domain

Namespace Cylaza.Mediware.CAS.Core

    Public Class IndentBLL

        ''' <summary>
        ''' A batch counts as in stock when either its full or its loose quantity is above zero. The
        ''' item search and the batch list share this rule, so they agree. With the seeded data,
        ''' batch XB2 (quantity 0, loose 3) is listed, while item XIT3 (0 and 0) is not.
        ''' </summary>
        Private Const InStock As String = "(s.ITN_QTY > 0 OR s.ITN_LOOSE > 0)"

        '---Head office settings of the signed-in user's head office
        Public Function GetParamForRateEditing() As DataTable
            ' The session's HoCode is the only filter. The page tests show the two columns as the
            ' number of decimals shown and whether the reason box appears. With no HoCode in the
            ' session, the parameter is NULL and no row comes back.
            Return DbHelper.Fill("SELECT HON_INVENTORYDECIMAL, HOC_LOGREASON FROM HO_PARAM WHERE HOC_CODE = @p0", _
                                 HttpContext.Current.Session("HoCode"))
        End Function

        '---Items in stock at the outlet whose name or alias holds the filter, case ignored
        Public Function StockConsumGetMedList(ByVal filter As String, ByVal outletCode As String, ByVal extra1 As String, ByVal extra2 As String) As DataTable
            ' strpos above zero tests for a plain substring, so % or _ in the filter match
            ' literally. Lowering both sides ignores case, so "zyl1" finds alias ZYL1. EXISTS
            ' lists each item once, however many batches it has in stock.
            Return DbHelper.Fill("SELECT i.ITC_DESC AS MEDDESC, i.IT_CODE, i.ITC_ALIAS FROM ITEM i " & _
                                 "WHERE (strpos(lower(i.ITC_DESC), lower(@p0)) > 0 OR strpos(lower(i.ITC_ALIAS), lower(@p0)) > 0) " & _
                                 "AND EXISTS (SELECT 1 FROM OUTLET_STOCK s WHERE s.IT_CODE = i.IT_CODE AND s.OUTLET_CODE = @p1 AND " & InStock & ") " & _
                                 "ORDER BY i.ITC_DESC", filter, outletCode)
        End Function

        Public Function GetItemCatDetailsForRateEditing(ByVal itemCode As String) As DataTable
            ' These are inner joins, so an item whose category or group row is missing returns an
            ' empty table.
            Return DbHelper.Fill("SELECT c.MCC_DESC, i.MC_CODE, g.MGC_DESC, i.MG_CODE, i.ITN_MARGIN, i.ITC_ALIAS FROM ITEM i " & _
                                 "JOIN MED_CATEGORY c ON c.MC_CODE = i.MC_CODE JOIN MED_GROUP g ON g.MG_CODE = i.MG_CODE " & _
                                 "WHERE i.IT_CODE = @p0", itemCode)
        End Function

        '---One row per batch of the item in stock at the outlet
        Public Function GetItemStockDetailsByItemCodeForRateEditing(ByVal itemCode As String, ByVal outletCode As String) As DataTable
            ' The LEFT JOIN keeps a batch whose tax code has no TAX row, with TXC_DESC null. Rows
            ' come earliest expiry first, then by batch number. This order fixes which repeater
            ' row a batch lands in after a redraw.
            Return DbHelper.Fill("SELECT s.ITC_DOCNO, s.ITC_DOCTYPE, s.ITC_SLNO, s.ITN_STRIP, s.ITN_PACK, s.ITN_MARGIN, s.ITN_QTY, s.ITN_LOOSE, " & _
                                 "s.ITC_PURTYPE, s.ITC_MRPTYPE, s.ITN_MRP, s.ITN_PRATE, s.ITN_ORIGINALMRP, s.TX_CODE, t.TXC_DESC, s.ITD_EXPDATE, s.ITC_BATCHNO " & _
                                 "FROM OUTLET_STOCK s LEFT JOIN TAX t ON t.TX_CODE = s.TX_CODE " & _
                                 "WHERE s.IT_CODE = @p0 AND s.OUTLET_CODE = @p1 AND " & InStock & " ORDER BY s.ITD_EXPDATE, s.ITC_BATCHNO", _
                                 itemCode, outletCode)
        End Function

        Public Function GetTax(ByVal filter As String) As DataTable
            ' Uses the same case-ignoring substring match as the item search. For example, "xtax
            ' 1" finds "XTAX 12%" but not "XTAX 5%".
            Return DbHelper.Fill("SELECT TXC_DESC, TX_CODE FROM TAX WHERE strpos(lower(TXC_DESC), lower(@p0)) > 0 ORDER BY TXC_DESC", filter)
        End Function

        '---Writes the edited rates onto the outlet's stock rows and logs each row, in one transaction
        Public Function SaveRateEditing(ByVal rows As List(Of OutletRateEditingDto), ByVal itemCode As String, ByVal outletCode As String, _
                                        ByVal itemDesc As String, ByVal reason As String, ByVal calFrom As String) As Object
            ' Returns a Boolean boxed as Object: True after the commit, False after any exception,
            ' which is logged first.
            Try
                ' The transaction is disposed with the Using block. If any statement throws,
                ' Commit is never reached and the dispose rolls back. Updates to earlier rows are
                ' then lost as well, which the failed-save test checks.
                Using con As Npgsql.NpgsqlConnection = DbHelper.Open(), tran As Npgsql.NpgsqlTransaction = con.BeginTransaction()
                    For Each row As OutletRateEditingDto In rows
                        ' A row is found by item, outlet, document number, document type and
                        ' serial number; the batch number is not part of the key. SlNo goes
                        ' through CInt, so a non-numeric value throws and fails the whole save.
                        ' ExpDate.Date drops any time part. If no row matches, nothing changes and
                        ' no error is raised.
                        DbHelper.NewCommand(con, "UPDATE OUTLET_STOCK SET ITD_EXPDATE = @p0, ITC_PURTYPE = @p1, ITN_PRATE = @p2, ITC_MRPTYPE = @p3, " & _
                                            "ITN_MRP = @p4, ITN_ORIGINALMRP = @p5, TX_CODE = @p6 " & _
                                            "WHERE IT_CODE = @p7 AND OUTLET_CODE = @p8 AND ITC_DOCNO = @p9 AND ITC_DOCTYPE = @p10 AND ITC_SLNO = @p11", _
                                            row.ExpDate.Date, row.PurType, row.PurRate, row.MrpType, row.Mrp, row.OriginalMrp, row.TaxCode, _
                                            itemCode, outletCode, row.ItemDocNo, row.DocType, CInt(row.SlNo)).ExecuteNonQuery()
                        ' Writes one log row per posted row, right after its update. The previous
                        ' and current texts are stored as given. The time comes from the database
                        ' clock through now(), and a missing session UserCode is stored as NULL.
                        DbHelper.NewCommand(con, "INSERT INTO RATE_EDIT_LOG (IT_CODE, ITC_DESC, OUTLET_CODE, PREV_VALUE, CURR_VALUE, REASON, USER_CODE, LOG_TIME) " & _
                                            "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, now())", _
                                            itemCode, itemDesc, outletCode, row.PrevValue, row.CurrValue, reason, _
                                            HttpContext.Current.Session("UserCode")).ExecuteNonQuery()
                    Next
                    ' Commit is reached only when every update and insert succeeded. An empty list
                    ' commits nothing and still returns True.
                    tran.Commit()
                End Using
                Return True
            Catch ex As Exception
                Dim _genFun As New GenFunction
                ' The log entry carries empty module and user names. The save result is then
                ' False.
                _genFun.AddToLogFile("Method : SaveRateEditing , Exception: " & ex.Message, ex, "", "")
                Return False
            End Try
        End Function

    End Class

End Namespace
