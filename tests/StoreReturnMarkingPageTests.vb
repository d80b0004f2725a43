Imports System.Text.RegularExpressions

''' <summary>Each job of the page, through the page as the start script serves it on the test database.</summary>
Public Class StoreReturnMarkingPageTests

    ''' <summary>Chooses the counter in the master's selector, as the page's script posts it.</summary>
    Private Sub ChangeCounter(ByVal page As PageSession, ByVal counter As String)
        ' Both fields carry the new counter. The master's Page_Init reads the selector from the
        ' posted form and stores it in the session before the page's own events run.
        page.Fields(page.Name("ddlStoreCounter")) = counter
        page.Fields(page.Name("btnCounterChange")) = counter
        page.PostBack()
    End Sub

    Private Function OpenAt(ByVal counter As String) As PageSession
        Dim page As New PageSession
        page.Open()
        ' Opening first loads the page's hidden fields, so the counter change posts them back as a
        ' browser would.
        ChangeCounter(page, counter)
        Return page
    End Function

    Private Function LoadLinesOfAllReturns(ByVal page As PageSession) As PageSession
        ' Checks every return's box and posts a btndummy field; the page responds by loading the
        ' lines of the checked returns.
        For Each box As Match In Regex.Matches(page.Html, "name=""([^""]*\$chkItems)""")
            page.Fields(box.Groups(1).Value) = "on"
        Next
        page.Fields(page.Name("btndummy")) = "text"
        page.PostBack()
        Return page
    End Function

    Private Function LineRow(ByVal html As String, ByVal itCode As String) As String
        ' Matches from a <tr> to the cell "Item X" that AddLine gives item X, without crossing a
        ' </tr>. Every value found therefore belongs to that line's row.
        Return Regex.Match(html, "<tr>(?:(?!</tr>).)*Item " & itCode & "</td>.*?</tr>", RegexOptions.Singleline).Value
    End Function

    <Fact>
    Public Sub OpeningThePageListsThePendingReturnsOfTheSessionsCounter()
        ' The '0 First ' prefix sorts this counter ahead of the 'Counter ' ones, so a new session,
        ' which starts on the first counter, shows it.
        Dim first As String = NewReturn(NewCounter("0 First "))
        AddLine(first, "AMOX")
        Dim other As String = NewReturn(NewCounter())
        AddLine(other, "AMOX")
        Dim page As New PageSession

        page.Open()

        Assert.Contains("R" & first, page.Html)
        Assert.DoesNotContain("R" & other, page.Html)
    End Sub

    <Fact>
    Public Sub ChangingTheStoreCounterListsItsReturns()
        Dim firstCounter As String = NewCounter()
        Dim first As String = NewReturn(firstCounter)
        AddLine(first, "AMOX")
        Dim secondCounter As String = NewCounter()
        Dim second As String = NewReturn(secondCounter)
        AddLine(second, "AMOX")

        Dim page As PageSession = OpenAt(firstCounter)
        Assert.Contains("R" & first, page.Html)
        ' The same session switches counters, so the posted selector must replace the counter
        ' already held in its session.
        ChangeCounter(page, secondCounter)

        Assert.Contains("R" & second, page.Html)
        Assert.DoesNotContain("R" & first, page.Html)
    End Sub

    <Fact>
    Public Sub AnItemCodeNarrowsTheListAndAnEmptyOneListsAllAgain()
        Dim counter As String = NewCounter()
        Dim withItem As String = NewReturn(counter)
        AddLine(withItem, "AMOX")
        Dim without As String = NewReturn(counter)
        AddLine(without, "PARA")
        Dim page As PageSession = OpenAt(counter)

        ' hdnItemcode carries the filter and btnShow is the event target; showing again with an
        ' empty field must list returns of every item.
        page.Fields(page.Name("hdnItemcode")) = "AMOX"
        page.PostBack(page.Name("btnShow"))
        Assert.Contains("R" & withItem, page.Html)
        Assert.DoesNotContain("R" & without, page.Html)

        page.Fields(page.Name("hdnItemcode")) = ""
        page.PostBack(page.Name("btnShow"))
        Assert.Contains("R" & without, page.Html)
    End Sub

    <Fact>
    Public Sub CheckingReturnsLoadsTheirLinesGroupedByReturn()
        Dim counter As String = NewCounter()
        Dim first As String = NewReturn(counter)
        AddLine(first, "AMOX")
        Dim second As String = NewReturn(counter)
        AddLine(second, "GAUZE", batchRequired:="N")
        AddLine(second, "SYR")
        ' SYR gets text containing <, > and & to check that the page encodes it, plus a NULL
        ' quantity that the page must render without failing.
        Execute("UPDATE store_return_line SET itc_desc = 'Syrup <100 ml>', suc_name = 'Smith & Sons', sdn_qty = NULL " &
                "WHERE smc_slno = @p0 AND it_code = 'SYR'", second)
        Dim otherCounter As String = NewCounter()
        ' A zero-decimal setting on another counter, opened in its own session, must not change
        ' the first page's 4.00. This shows the setting follows each session's counter.
        Execute("UPDATE store_counter SET psn_grnqtydecimal = 0 WHERE psc_code = @p0", otherCounter)

        Dim page As PageSession = OpenAt(counter)
        OpenAt(otherCounter)
        LoadLinesOfAllReturns(page)

        Assert.Contains("<b>Supplier</b>", page.Html)
        Assert.Contains(">4.00<", LineRow(page.Html, "AMOX"))
        Assert.Contains("Syrup &lt;100 ml&gt;", page.Html)
        Assert.Contains("Smith &amp; Sons", page.Html)
        Assert.Contains("<b>Ret# : </b>R" & first, page.Html)
        Assert.Contains("<b>Ret# : </b>R" & second, page.Html)
        Assert.Contains("B42", LineRow(page.Html, "AMOX"))
        Assert.Contains("31/05/2028", LineRow(page.Html, "AMOX"))
        ' GAUZE has batch flag N, so its row must show neither batch nor expiry. AMOX, which
        ' requires a batch, shows both, with the expiry as dd/MM/yyyy.
        Assert.DoesNotContain("B42", LineRow(page.Html, "GAUZE"))
        Assert.DoesNotContain("31/05/2028", LineRow(page.Html, "GAUZE"))
    End Sub

    <Fact>
    Public Sub SaveMarksTheCheckedLinesAndTheReturnStaysListedWhileALineIsUnmarked()
        Dim counter As String = NewCounter()
        Dim slno As String = NewReturn(counter)
        AddLine(slno, "AMOX")
        AddLine(slno, "PARA")
        Dim page As PageSession = LoadLinesOfAllReturns(OpenAt(counter))

        ' Removing the field unchecks the box, because a browser sends nothing for an unchecked
        ' box; the assertions below take chkTest_2_0 to be PARA's box.
        page.Fields.Remove(page.Name("chkTest_2_0"))
        page.PostBack(page.Name("btnSave"))

        ' The exact script text is matched, including the space before the closing quote.
        Assert.Contains("ShowError('Info','Data saved successfully ');", page.Html)
        Assert.True(IsMarked(slno, "AMOX", "D1"))
        Assert.False(IsMarked(slno, "PARA", "D1"))
        ' PARA is still unmarked, so the return stays listed after the save.
        Assert.Contains("R" & slno, page.Html)
    End Sub

    <Fact>
    Public Sub SaveWithNoLinesLoadedWarnsAndMarksNothing()
        Dim counter As String = NewCounter()
        Dim slno As String = NewReturn(counter)
        AddLine(slno, "AMOX")
        Dim page As PageSession = OpenAt(counter)

        ' No lines were loaded, so Save must warn and mark nothing.
        page.PostBack(page.Name("btnSave"))

        Assert.Contains("ShowError('Warning','Select an item to mark');", page.Html)
        Assert.DoesNotContain("Failed to save data", page.Html)
        Assert.False(IsMarked(slno, "AMOX", "D1"))
    End Sub

    <Fact>
    Public Sub TheStoreColumnShowsOnlyWithTheCentralStoreSetting()
        Dim page As New PageSession
        Try
            ' hospital_settings is shared by all tests, so the Finally block resets central_store
            ' even when an assertion fails.
            Execute("UPDATE hospital_settings SET central_store = true")
            page.Open()
            Assert.Contains("$('.checkParam').show();", page.Html)
            Assert.DoesNotContain("$('.checkParam').hide();", page.Html)

            Execute("UPDATE hospital_settings SET central_store = false")
            ' The same session opens the page again; the new setting must show on the next
            ' request.
            page.Open()
            Assert.Contains("$('.checkParam').hide();", page.Html)
            Assert.DoesNotContain("$('.checkParam').show();", page.Html)
        Finally
            Execute("UPDATE hospital_settings SET central_store = false")
        End Try
    End Sub
End Class
