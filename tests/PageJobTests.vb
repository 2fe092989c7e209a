''' <summary>
''' The page's jobs, driven over HTTP against the started site as a browser posts them.
''' </summary>
Public Class PageJobTests

    ''' <summary>
    ''' Today written as dd/MM/yyyy in the invariant culture, the one form the page's date fields
    ''' are read in.
    ''' </summary>
    Private Shared ReadOnly Today As String = Date.Today.ToString("dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)

    ''' <summary>
    ''' Reseeds the database before each test, since xUnit builds a new instance per test and the
    ''' page jobs change rows.
    ''' </summary>
    Public Sub New()
        TestDb.Reset()
    End Sub

    ''' <summary>
    ''' Each printed bill line as serial/count in scan_no order; coalesce turns string_agg's NULL
    ''' over no rows into an empty string, meaning nothing is printed.
    ''' </summary>
    Private Shared Function Printed() As String
        Return TestDb.Scalar("SELECT coalesce(string_agg(bmc_slno || '/' || bmc_cnt, ',' ORDER BY scan_no), '') FROM rad_result WHERE scan_printed = 'Y'")
    End Function

    <Fact>
    Public Sub OpenPage_SignsInAndListsVerifiedPendingResultsOfTheUsersGroups()
        Dim browser As New Browser
        browser.Send(Browser.PagePath, Nothing)
        Assert.Contains("/Login.aspx?ReturnUrl=", browser.Url)
        browser = Browser.SignedIn()
        Assert.EndsWith(Browser.PagePath, browser.Url)
        Assert.Equal(Today, browser.Fields(browser.PostedName("txtTdate")))
        ' From defaults to today less the back-days parameter of H1, which is 3, and To defaults
        ' to today.
        Assert.Equal(Date.Today.AddDays(-3).ToString("dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture), browser.Fields(browser.PostedName("txtFdate")))
        Assert.Equal("N", browser.Fields(browser.PostedName("hidDelvStatus")))
        Assert.Contains("data-Nscode=G1>", browser.Html)
        ' The group picker offers only the user's groups in RAD, G1 and G2.
        Assert.DoesNotContain("data-Nscode=G3>", browser.Html)
        Assert.Equal({"B1", "B2"}, browser.ListedBills())
        ' The counters in order: OP bills, IP bills, emergencies, print pending and total
        ' requests.
        Assert.Equal({"2", "1", "1", "3", "3"}, {browser.Text("divopbills"), browser.Text("divipbills"), browser.Text("DivEmergency"), browser.Text("DivPrintPending"), browser.Text("divtotReq")})
    End Sub

    <Fact>
    Public Sub Show_AppliesDatesButtonsAndSearchFields()
        Dim browser As Browser = Browser.SignedIn()
        ' From set to today and the OP type together leave only B1.
        browser.SetField("txtFdate", Today)
        browser.SetField("hidType", "OP")
        browser.PostBack("btnshow")
        Assert.Equal({"B1"}, browser.ListedBills())
        browser.SetField("hidType", "All")
        ' With entry dates and the name search, only that patient's bills remain, listed in
        ' bill-date order.
        browser.SetField("ddlDate", "E")
        browser.SetField("txtadvptname", "ravi")
        browser.PostBack("btnshow")
        ' B5 was billed before From; its result was entered today.
        Assert.Equal({"B5", "B2"}, browser.ListedBills())
    End Sub

    <Fact>
    Public Sub Show_RefusesBadDatesAndReportsNoData()
        Dim browser As Browser = Browser.SignedIn()
        ' Each triple is From, To and the expected message: an impossible day and non-date text
        ' fail parsing, a To before From is refused, and a valid range with no bills gives a
        ' Warning instead of an Info message.
        For Each dates In {({"31/02/2026", Today, "Invalid from date"}), ({Today, "x", "Invalid to date"}), ({Today, "01/01/2026", "From date cannot be greater than To date."}), ({"01/01/2020", "02/01/2020", "No data found"})}
            browser.SetField("txtFdate", dates(0))
            browser.SetField("txtTdate", dates(1))
            browser.PostBack("btnshow")
            Assert.Contains("ShowError('" & If(dates(2) = "No data found", "Warning", "Info") & "','" & dates(2) & "')", browser.Html)
        Next
    End Sub

    <Fact>
    Public Sub GroupPicker_ListsOnlyTheChosenGroups()
        Dim browser As Browser = Browser.SignedIn()
        ' The hidden group code replaces the user's full group list, so only G2's bill is listed.
        browser.SetField("hdnNSCode", "G2")
        browser.PostBack("btnshow")
        Assert.Equal({"B2"}, browser.ListedBills())
    End Sub

    <Fact>
    Public Sub TickBill_DrawsItsTestsByVerificationAndMenuRight()
        ' Angle brackets in the name check that the drawn bill details HTML-encode patient data.
        TestDb.Execute("UPDATE patient SET ptc_name = 'Asha <Rao>' WHERE pt_no = 'PT1'")
        Dim browser As Browser = Browser.SignedIn()
        browser.TickBill("B1")
        Assert.Contains("<b>Bill#  </b>B1 <b>Patient ID </b>PT1", browser.Html)
        Assert.Contains("float:left;' >Asha &lt;Rao&gt;</div>", browser.Html)
        Assert.Contains(">CT Head Plain</div>", browser.Html)
        ' Without the ALLOW_PROVI_RESULT_PRNT right in module LR, the bill's provisional test is
        ' left out.
        Assert.DoesNotContain("Chest PA View", browser.Html)
        Assert.Matches("data-bmcslno='S1' [^>]*display:block;", browser.Html)
        TestDb.Execute("INSERT INTO user_menu VALUES ('H1', 'U1', 'LR', 'ALLOW_PROVI_RESULT_PRNT')")
        ' Signs in afresh after granting the right, then draws B2 and B1 again.
        browser = Browser.SignedIn()
        browser.TickBill("B2")
        Assert.Matches("data-bmcslno='S2' [^>]*display:none;", browser.Html)
        browser.TickBill("B1")
        ' With the right, the provisional test appears, labelled Provisional.
        Assert.Contains(">Chest PA View</div></td><td style=""width:10%;"">Provisional</td>", browser.Html)
    End Sub

    <Fact>
    Public Sub PrintPreview_HandsTheTickedTestsOnWithoutMarkingThem()
        Dim browser As Browser = Browser.SignedIn()
        browser.TickBill("B1")
        browser.PostBack("btnpreview")
        Assert.Contains("PrintPreview('RadiologyResultPrintPreview.aspx?Page=ResultPreview&PrintStat=N')", browser.Html)
        Assert.Equal("", Printed())
        Assert.Contains("<td>S1</td><td>1</td><td>B1</td><td>P1</td><td>P1A</td><td>R</td><td>G1</td>", browser.OpenReport())
    End Sub

    <Fact>
    Public Sub Print_MarksTheTickedTestsPrinted()
        Dim browser As Browser = Browser.SignedIn()
        browser.TickBill("B2")
        browser.PostBack("btntempPrint")
        Assert.Contains("PrintPreview('RadiologyResultPrintPreview.aspx?Page=ResultPrint&PrintStat=Y')", browser.Html)
        Assert.Equal("S2/1", Printed())
        Assert.Contains("<td>S2</td><td>1</td><td>B2</td>", browser.OpenReport())
    End Sub

    <Fact>
    Public Sub Print_NeedsABillAndATest()
        Dim browser As Browser = Browser.SignedIn()
        browser.PostBack("btntempPrint")
        Assert.Contains("ShowError('Warning','No data selected for print')", browser.Html)
        browser.TickBill("B1")
        ' Unticking the bill's first test makes the selection partial, which printing refuses.
        browser.Tick("chkTest_1_0", False)
        browser.PostBack("btntempPrint")
        Assert.Contains("ShowError('Warning','Partial result cannot be print')", browser.Html)
        Assert.Equal("", Printed())
    End Sub

    <Fact>
    Public Sub PrintWithDeliveryMarking_RecordsWhoReceivedThenPrints()
        TestDb.Execute("UPDATE rad_outlet_parameter SET delivery_marking_on_print = 'Y'")
        Dim browser As Browser = Browser.SignedIn()
        browser.TickBill("B1")
        browser.PostBack("btntempPrint")
        ' With delivery marking on, printing first fills the delivery dialog with patient, bill
        ' and the signed-in user name, and holds the print back.
        Assert.Equal({"PT1", "Asha Rao", "B1", "Tester"}, {browser.Text("lblPtNo"), browser.Text("lblPtName"), browser.Text("lblBillNo"), browser.Text("lblDeliverdBy")})
        Assert.Contains("SetDialog();", browser.Html)
        Assert.Equal("", Printed())
        browser.PostBack("btnSaveResultDelivery")
        Assert.Contains("ShowError('Warning','Please enter deliverd to')", browser.Html)
        browser.SetField("txtDeliveredTo", "Mr. Rao")
        browser.Tick("chkAllFilimDetails")
        browser.PostBack("btnSaveResultDelivery")
        ' The save stores one row for the ticked line, with the user code, N for all bills and Y
        ' from the film tick, then prints it.
        Assert.Equal("S1/1/P1/U1/N/Mr. Rao/Y", TestDb.Scalar("SELECT string_agg(concat_ws('/', bmc_slno, bmc_cnt, pd_code, us_code, apply_all_bills, delivered_to, all_film_details), ',') FROM rad_delivery"))
        Assert.Equal("S1/1", Printed())
        Assert.Contains("PrintPreview('RadiologyResultPrintPreview.aspx?Page=ResultPrint&PrintStat=Y')", browser.Html)
        ' The list redraws without B1, whose line is now printed.
        Assert.Equal({"B2"}, browser.ListedBills())
    End Sub

    <Fact>
    Public Sub DuplicatePrint_ReprintsPrintedTestsWithoutChange()
        ' Marks S1's first line printed beforehand.
        TestDb.Execute("UPDATE rad_result SET scan_printed = 'Y' WHERE bmc_slno = 'S1' AND bmc_cnt = 1")
        TestDb.Execute("INSERT INTO user_menu VALUES ('H1', 'U1', 'LR', 'ALLOW_PROVI_RESULT_PRNT')")
        Dim browser As Browser = Browser.SignedIn()
        browser.PostBack("btnprinted")
        Assert.Contains("ShowError('Warning','Please select any result to print')", browser.Html)
        browser.SetField("hidPrint", "Printed")
        browser.PostBack("btnshow")
        ' The Printed filter lists only the bill whose line is already printed.
        Assert.Equal({"B1"}, browser.ListedBills())
        browser.SetField("hidPrint", "All")
        browser.PostBack("btnshow")
        browser.TickBill("B1")
        browser.PostBack("btnprinted")
        Assert.Contains("PrintPreview('RadiologyResultPrintPreview.aspx?Page=ResultPrint&PrintStat=D')", browser.Html)
        ' A duplicate print (PrintStat D) leaves the printed flags as they were, while the report
        ' still carries both of S1's lines.
        Assert.Equal("S1/1", Printed())
        Dim report As String = browser.OpenReport()
        Assert.Contains("<td>S1</td><td>1</td><td>B1</td>", report)
        Assert.Contains("<td>S1</td><td>2</td><td>B1</td>", report)
    End Sub

    <Fact>
    Public Sub Mail_ConfirmsThePatientAndHandsOnTheBillsVerifiedTests()
        TestDb.Execute("UPDATE patient SET ptc_name = 'Asha <Rao>', ptc_email = 'asha&rao@example.com' WHERE pt_no = 'PT1'")
        Dim browser As Browser = Browser.SignedIn()
        browser.TickBill("B1")
        ' Fills hidBmcSlno by hand with the serial of the bill to mail.
        browser.SetField("hidBmcSlno", "S1")
        browser.PostBack("btnMailSend")
        Assert.Contains("OpenMailDialog();", browser.Html)
        ' Name and email appear HTML-encoded in the confirmation.
        For Each shown As String In {"Asha &lt;Rao&gt;", "PT1", "asha&amp;rao@example.com", "B1"}
            Assert.Contains("<b style='color: rgba(0, 54, 194, 0.89);'>" & shown & "</b>", browser.Html)
        Next
        Dim report As String = browser.Send("/Radiology/RadiologyResultPrintPreview.aspx?Page=ResultMail", Nothing)
        Assert.Contains("<td>S1</td><td>1</td><td>B1</td><td>P1</td>", report)
        ' The mail report holds the bill's verified test P1 but not P2.
        Assert.DoesNotContain("<td>P2</td>", report)
    End Sub

    <Fact>
    Public Sub PrintIndex_HandsOnTheTickedBills()
        Dim browser As Browser = Browser.SignedIn()
        browser.PostBack("btnprintIndex")
        ' Print index needs at least one ticked bill; the report then reads Session IndexData for
        ' the ticked bill.
        Assert.Contains("ShowError('Warning','Please select any bill')", browser.Html)
        browser.TickBill("B2")
        browser.PostBack("btnprintIndex")
        Assert.Contains("PrintPreview('RadiologyResultPrintPreview.aspx?Page=ResultIndex')", browser.Html)
        Dim report As String = browser.OpenReport()
        Assert.Contains("<span id='Page'>ResultIndex</span>", report)
        Assert.Matches("<td>B2</td><td>[^<]*</td><td>PT2</td><td>Ravi Kumar</td>", report)
    End Sub

End Class
