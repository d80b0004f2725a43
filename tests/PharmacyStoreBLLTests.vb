Imports Cylaza.Mediware.CAS.Domain

''' <summary>
''' Each test creates its own counter and returns with fresh keys, so tests share the database
''' without seeing each other's rows.
''' </summary>
Public Class PharmacyStoreBLLTests
    Private ReadOnly bll As New PharmacyStoreBLL

    Private Function Keys(ByVal table As DataTable, ByVal column As String) As List(Of String)
        ' Returns the column's values as text, in the table's row order.
        Return table.AsEnumerable().Select(Function(r) r(column).ToString()).ToList()
    End Function

    ''' <summary>The marking table as the page builds it: from the loaded lines' values.</summary>
    Private Function MarkingTable(ByVal lines As IEnumerable(Of DataRow)) As DataTable
        Dim dt As New DataTable
        ' All columns are untyped strings, so ItdDocdt holds the timestamp's ToString text.
        ' UpdateStoreDetails must parse that text back to the stored value for the line to match.
        For Each column As String In {"SmcSlno", "ItCode", "ItcDocNo", "ItdDocdt", "ItcDocType"}
            dt.Columns.Add(column)
        Next
        For Each line As DataRow In lines
            dt.Rows.Add(line("SMC_SLNO").ToString(), line("IT_CODE").ToString(), line("ITC_DOCNO").ToString(),
                        line("ITD_DOCDT").ToString(), line("ITC_DOCTYPE").ToString())
        Next
        Return dt
    End Function

    <Fact>
    Public Sub MarkingMarksOnlyTheMatchingLinesAndTheReturnStaysListed()
        Dim counter As String = NewCounter()
        Dim slno As String = NewReturn(counter)
        AddLine(slno, "AMOX", "D1")
        AddLine(slno, "AMOX", "D2")
        AddLine(slno, "PARA", "D1")
        Dim lines As DataTable = bll.GetStoreReturnDetails(counter, "'" & slno & "'")
        ' Picks only the AMOX line of document D1, leaving AMOX D2 and PARA D1 unchosen.
        Dim marking As DataTable = MarkingTable(lines.Select("IT_CODE = 'AMOX' AND ITC_DOCNO = 'D1'"))
        ' AddLine stores doctype GRN, so this PARA row differs in one of the five keys and must
        ' mark nothing.
        marking.Rows.Add(slno, "PARA", "D1", lines.Rows(0)("ITD_DOCDT").ToString(), "PO")

        Assert.True(bll.UpdateStoreDetails(marking))

        Assert.True(IsMarked(slno, "AMOX", "D1"))
        Assert.False(IsMarked(slno, "AMOX", "D2"))
        Assert.False(IsMarked(slno, "PARA", "D1"))
        ' Two lines stay unmarked, so the return remains in the master list and its detail query
        ' returns exactly those two.
        Assert.Equal({slno}, Keys(bll.GetStoreReturnMasterDetails(counter, ""), "SMC_SLNO"))
        Assert.Equal(2, bll.GetStoreReturnDetails(counter, "'" & slno & "'").Rows.Count)
    End Sub

    <Fact>
    Public Sub AReturnWithAllLinesMarkedDropsOut()
        Dim counter As String = NewCounter()
        Dim slno As String = NewReturn(counter)
        ' With only one line, marking it leaves the return with no unmarked line at all.
        AddLine(slno, "AMOX")
        Dim lines As DataTable = bll.GetStoreReturnDetails(counter, "'" & slno & "'")

        Assert.True(bll.UpdateStoreDetails(MarkingTable(lines.AsEnumerable())))

        ' EXISTS now finds no unmarked line, so the return leaves the master list and its details
        ' come back empty.
        Assert.Empty(Keys(bll.GetStoreReturnMasterDetails(counter, ""), "SMC_SLNO"))
        Assert.Equal(0, bll.GetStoreReturnDetails(counter, "'" & slno & "'").Rows.Count)
    End Sub

    <Fact>
    Public Sub TheItemFilterListsOnlyReturnsWithAnUnmarkedLineOfThatItem()
        Dim counter As String = NewCounter()
        Dim withItem As String = NewReturn(counter)
        AddLine(withItem, "AMOX")
        Dim markedItem As String = NewReturn(counter)
        AddLine(markedItem, "AMOX")
        AddLine(markedItem, "PARA")
        ' After this update markedItem keeps only an unmarked PARA line. The AMOX filter must
        ' therefore list withItem alone, while the empty filter lists both returns.
        Execute("UPDATE store_return_line SET marked = true WHERE smc_slno = @p0 AND it_code = 'AMOX'", markedItem)

        Assert.Equal({withItem}, Keys(bll.GetStoreReturnMasterDetails(counter, "AMOX"), "SMC_SLNO"))
        Assert.Equal(2, bll.GetStoreReturnMasterDetails(counter, "").Rows.Count)
    End Sub

    <Fact>
    Public Sub ACounterSeesOnlyItsOwnReturnsAndLinesOfSeveralQuotedKeys()
        Dim counter As String = NewCounter()
        Dim first As String = NewReturn(counter)
        AddLine(first, "AMOX")
        Dim second As String = NewReturn(counter)
        AddLine(second, "PARA")
        Dim other As String = NewReturn(NewCounter())
        AddLine(other, "AMOX")

        Assert.Equal(2, bll.GetStoreReturnMasterDetails(counter, "").Rows.Count)
        ' The quoted key list, written as the page sends it, includes another counter's return.
        ' The counter filter must drop that AMOX line, leaving one line from each of this
        ' counter's returns.
        Dim lines As DataTable = bll.GetStoreReturnDetails(counter, "'" & first & "','" & second & "','" & other & "'")
        ' Sorted first, because the rows follow sm_no, and sm_no is built from random keys.
        Assert.Equal({"AMOX", "PARA"}, Keys(lines, "IT_CODE").OrderBy(Function(k) k))
        Assert.DoesNotContain(other, Keys(lines, "SMC_SLNO"))
    End Sub
End Class
