Imports Npgsql

Namespace Cylaza.Mediware.CAS.Domain
    Public Class PharmacyStoreBLL

        ''' <summary>The returns of the counter that still have an unmarked line (of that item, when one is given).</summary>
        Public Function GetStoreReturnMasterDetails(ByVal counter As String, ByVal itemCode As String) As DataTable
            ' @p1 is used twice. With an empty item code the OR passes every line, so any unmarked
            ' line keeps a return listed. With 'AMOX', only a return with an unmarked AMOX line
            ' qualifies. A return whose lines are all marked gives EXISTS nothing to find and
            ' drops out.
            Return GetTable("SELECT r.smc_slno AS ""SMC_SLNO"", r.sm_no AS ""SM_NO"", r.smd_date AS ""SMD_DATE"", " &
                            "r.smc_returby AS ""SMC_RETURBY"", r.smc_recvdby AS ""SMC_RECVDBY"", r.mhc_desc AS ""MHC_DESC"", " &
                            "r.ouc_desc AS ""OUC_DESC"", r.smc_entremarks AS ""SMC_ENTREMARKS"" FROM store_return r " &
                            "WHERE r.psc_code = @p0 AND EXISTS (SELECT 1 FROM store_return_line l WHERE l.smc_slno = r.smc_slno " &
                            "AND NOT l.marked AND (@p1 = '' OR l.it_code = @p1)) ORDER BY r.smd_date, r.sm_no", counter, itemCode)
        End Function

        ''' <summary>The unmarked lines of the counter's returns whose keys the page lists as 'key1','key2'.</summary>
        Public Function GetStoreReturnDetails(ByVal counter As String, ByVal slNoList As String) As DataTable
            ' Trim removes the spaces first and then the quotes, so "'A1', 'B2'" becomes {"A1",
            ' "B2"}. The keys go to ANY(@p1) as an array parameter rather than being spliced into
            ' the SQL.
            Dim slNos() As String = Array.ConvertAll(slNoList.Split(","c), Function(s) s.Trim().Trim("'"c))
            ' The join back to store_return and the psc_code filter drop keys of another counter's
            ' returns, so such keys add no lines. Marked lines are left out, so after a save only
            ' the remaining lines come back.
            Return GetTable("SELECT r.sm_no AS ""SM_NO"", l.smc_slno AS ""SMC_SLNO"", l.it_code AS ""IT_CODE"", " &
                            "l.itc_desc AS ""ITC_DESC"", l.mcc_alias AS ""MCC_ALIAS"", l.mcc_batchrqd AS ""MCC_BATCHRQD"", " &
                            "l.itc_batchno AS ""ITC_BATCHNO"", l.suc_name AS ""SUC_NAME"", l.itd_expdate AS ""ITD_EXPDATE"", " &
                            "l.sdn_qty AS ""SDN_QTY"", l.itn_mrp AS ""ITN_MRP"", l.itc_docno AS ""ITC_DOCNO"", " &
                            "l.itd_docdt AS ""ITD_DOCDT"", l.itc_doctype AS ""ITC_DOCTYPE"" " &
                            "FROM store_return_line l JOIN store_return r ON r.smc_slno = l.smc_slno " &
                            "WHERE r.psc_code = @p0 AND l.smc_slno = ANY(@p1) AND NOT l.marked " &
                            "ORDER BY r.sm_no, l.it_code", counter, slNos)
        End Function

        ''' <summary>Marks, in one transaction, each line that matches a row's SmcSlno, ItCode, ItcDocNo, ItdDocdt and ItcDocType.</summary>
        Public Function UpdateStoreDetails(ByVal table As DataTable) As Boolean
            ' One connection and one transaction serve all rows. If any update or date parse
            ' throws, the Using blocks dispose the transaction without Commit, so no line of the
            ' batch stays marked and the exception reaches the caller.
            Using conn As NpgsqlConnection = OpenConnection(), tran As NpgsqlTransaction = conn.BeginTransaction()
                For Each row As DataRow In table.Rows
                    ' All five columns must match. A row that matches no line updates nothing and
                    ' raises no error, and a row that matches several lines marks them all.
                    Using cmd As New NpgsqlCommand("UPDATE store_return_line SET marked = true WHERE smc_slno = @slno " &
                                                   "AND it_code = @itcode AND itc_docno = @docno AND itd_docdt = @docdt " &
                                                   "AND itc_doctype = @doctype", conn, tran)
                        cmd.Parameters.AddWithValue("slno", row("SmcSlno"))
                        cmd.Parameters.AddWithValue("itcode", row("ItCode"))
                        cmd.Parameters.AddWithValue("docno", row("ItcDocNo"))
                        ' ItdDocdt arrives as text, so it is parsed with the current culture. The
                        ' parsed value must equal the stored itd_docdt to the second, or the line
                        ' stays unmarked.
                        cmd.Parameters.AddWithValue("docdt", DateTime.Parse(row("ItdDocdt")))
                        cmd.Parameters.AddWithValue("doctype", row("ItcDocType"))
                        cmd.ExecuteNonQuery()
                    End Using
                Next
                tran.Commit()
            End Using
            ' Callers learn of a failure only through the exception; whenever the method returns,
            ' the result is True.
            Return True
        End Function

        Public Function GetInventorySettingsForHospital() As DataTable
            ' Only the row that LIMIT 1 returns is read.
            Return GetTable("SELECT hon_inventorydecimal AS ""HON_INVENTORYDECIMAL"" FROM hospital_settings LIMIT 1")
        End Function

        Public Function GetStoreCounters() As DataTable
            ' Sorting by name, with the code breaking ties, gives a fixed order; the master page
            ' binds this list and takes its first item as the session's default counter.
            Return GetTable("SELECT psc_code AS ""PSC_CODE"", psc_name AS ""PSC_NAME"" FROM store_counter ORDER BY psc_name, psc_code")
        End Function

        Public Function GetStoreParams(ByVal counter As String) As DataTable
            ' Yields an empty table for an unknown counter code; the decimal setting is read for
            ' the given counter only.
            Return GetTable("SELECT psn_grnqtydecimal AS ""PSN_GRNQTYDECIMAL"" FROM store_counter WHERE psc_code = @p0", counter)
        End Function
    End Class
End Namespace
