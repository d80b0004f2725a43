Imports System.Configuration
Imports Npgsql

''' <summary>Puts counters, returns and lines of the tests' own into the test database.</summary>
Module StoreData

    Function Execute(ByVal sql As String, ByVal ParamArray values() As Object) As Object
        Using conn As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("PharmacyStore").ConnectionString)
            conn.Open()
            Using cmd As New NpgsqlCommand(sql, conn)
                For i As Integer = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("p" & i, values(i))
                Next
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    Function NewKey() As String
        ' Takes 12 hex characters of a fresh GUID, so each test's counters and returns get keys of
        ' their own.
        Return Guid.NewGuid().ToString("N").Substring(0, 12)
    End Function

    Function NewCounter(Optional ByVal namePrefix As String = "Counter ") As String
        Dim code As String = NewKey()
        ' The name is the prefix followed by the code, for example 'Counter 1a2b3c4d5e6f'. A
        ' prefix such as '0 First ' lets a test's counter sort ahead of the default-named ones.
        Execute("INSERT INTO store_counter (psc_code, psc_name) VALUES (@p0, @p1 || @p0)", code, namePrefix)
        Return code
    End Function

    ''' <summary>A return of the counter, numbered with its own key.</summary>
    Function NewReturn(ByVal counter As String) As String
        Dim slno As String = NewKey()
        ' sm_no is 'R' followed by the key; page tests look for that text in the HTML to tell
        ' whether a return is listed.
        Execute("INSERT INTO store_return (smc_slno, psc_code, sm_no, smd_date, smc_returby, mhc_desc, ouc_desc) " &
                "VALUES (@p0, @p1, 'R' || @p0, current_date, 'Ward nurse', 'Main store', 'Ward 1')", slno, counter)
        Return slno
    End Function

    Sub AddLine(ByVal slno As String, ByVal itCode As String, Optional ByVal docNo As String = "D1", Optional ByVal batchRequired As String = "Y")
        ' Batch, expiry, quantity, document timestamp and doctype GRN are the same for every line.
        ' Item, document number and batch flag are what tell lines apart.
        Execute("INSERT INTO store_return_line (smc_slno, it_code, itc_desc, mcc_alias, mcc_batchrqd, itc_batchno, suc_name, " &
                "itd_expdate, sdn_qty, itn_mrp, itc_docno, itd_docdt, itc_doctype) VALUES (@p0, @p1, 'Item ' || @p1, 'TAB', @p2, " &
                "'B42', 'Supplier', DATE '2028-05-31', 4, 12.5, @p3, TIMESTAMP '2026-12-01 10:30:15', 'GRN')", slno, itCode, batchRequired, docNo)
    End Sub

    Function IsMarked(ByVal slno As String, ByVal itCode As String, ByVal docNo As String) As Boolean
        ' Returns the first matching line's flag. When nothing matches, Nothing converts to False
        ' under implicit conversion.
        Return Execute("SELECT marked FROM store_return_line WHERE smc_slno = @p0 AND it_code = @p1 AND itc_docno = @p2", slno, itCode, docNo)
    End Function
End Module
