''' <summary>
''' Checks the business-layer classes against the PostgreSQL test database, which the constructor
''' reseeds; xUnit builds a new instance for each test, so each test starts from the same rows.
''' Results are reduced to strings or arrays, so one assertion checks both the rows returned and
''' their order.
''' </summary>
Public Class BusinessLayerTests

    Public Sub New()
        TestDb.Reset()
    End Sub

    ''' <summary>
    ''' Gives each distinct bill and serial as B/S in row order; Distinct folds a serial's several
    ''' bill lines into one entry, and no rows give an empty string.
    ''' </summary>
    Private Shared Function Bills(ByVal table As DataTable) As String
        Return String.Join(",", table.Rows.Cast(Of DataRow).Select(Function(r) r("bm_no") & "/" & r("bmc_slno")).Distinct())
    End Function

    <Fact>
    Public Sub GetResultPrint_FiltersByDateTypeOutletAndGroup()
        Dim bll As New RadiologyBLL
        Dim today As Date = Date.Today
        ' B2 and B5 were billed earlier, their results entered today; B3 is of G3, B4 of outlet O2.
        Assert.Equal("B1/S1", Bills(bll.GetResultPrint("O1", "'G1','G2'", today, today, "H1", "B")))
        ' Filtering by entry date still orders by bill date, so the earlier-billed B5 and B2 come
        ' before B1.
        Assert.Equal("B5/S5,B2/S2,B1/S1", Bills(bll.GetResultPrint("O1", "'G1','G2'", today, today, "H1", "E")))
        ' SplitQuotedList drops the empty item after the trailing comma; a one-day range still
        ' covers that whole day because the upper bound is To plus one day.
        Assert.Equal("B2/S2", Bills(bll.GetResultPrint("O1", "'G2',", today.AddDays(-1), today.AddDays(-1), "H1", "B")))
        Assert.Equal("B4/S4", Bills(bll.GetResultPrint("O2", "'G1','G2','G3'", today, today, "H1", "B")))
        ' An empty list binds an empty array, which ANY never matches, even over thirty days.
        Assert.Equal("", Bills(bll.GetResultPrint("O1", "", today.AddDays(-30), today, "H1", "B")))
    End Sub

    <Fact>
    Public Sub GetResultForPrinting_ReadsAQuotedListWithAQuoteInside()
        TestDb.Execute("INSERT INTO bill_line VALUES ('S''6', 1, 'B5', 'P1', 'N', 'OP', NULL);" &
            "INSERT INTO rad_result (bmc_slno, bmc_cnt, resulttest) VALUES ('S''6', 1, 'Quoted')")
        ' The doubled quote reads as one quote inside the item, so this matches the serial
        ' inserted above as well as S2.
        Dim rows As DataTable = New RadiologyBLL().GetResultForPrinting("'S''6','S2'")
        Assert.Equal({"Chest AP View", "Quoted"}, rows.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("resulttest"))).OrderBy(Function(t) t).ToArray())
        ' The whole text becomes one item bound inside an array value, so it is compared as data
        ' and matches no serial.
        Assert.Equal(0, New RadiologyBLL().GetResultForPrinting("'S1'' OR ''1''=''1'").Rows.Count)
    End Sub

    <Fact>
    Public Sub SavePrintStatus_MarksOnlyTheListedScans()
        Dim scan As Integer = CInt(TestDb.Scalar("SELECT scan_no FROM rad_result WHERE bmc_slno = 'S2'"))
        Assert.True(New RadiologyBLL().SavePrintStatus(New List(Of RadiolyPrintStatusDTO) From {New RadiolyPrintStatusDTO With {.ScanNo = scan}}))
        Assert.Equal("S2", TestDb.Scalar("SELECT string_agg(bmc_slno, ',') FROM rad_result WHERE scan_printed = 'Y'"))
    End Sub

    <Fact>
    Public Sub SaveDeliveryOnPrinting_StoresEachItemOrNoneOnFailure()
        Dim bll As New RadiologyBLL
        Dim item = Function(deliveredTo As String) New RadiologyResultDeliveryDTO With {.BmcSlno = "S1", .BmcCnt = 1, .PdCode = "P1", .UsCode = "U1", .ApplayAllBills = "N", .DeliverdTo = deliveredTo, .AllFilimDetails = "Y"}
        ' The second item's Nothing goes as NULL and its insert fails; the rollback also undoes
        ' the first row, so the count stays zero.
        Assert.False(bll.SaveDeliveryOnPrinting(New List(Of RadiologyResultDeliveryDTO) From {item("Mr. Rao"), item(Nothing)}))
        Assert.Equal("0", TestDb.Scalar("SELECT count(*) FROM rad_delivery"))
        Assert.True(bll.SaveDeliveryOnPrinting(New List(Of RadiologyResultDeliveryDTO) From {item("Mr. Rao"), item("Mrs. Rao")}))
        Assert.Equal("Mr. Rao,Mrs. Rao", TestDb.Scalar("SELECT string_agg(delivered_to, ',' ORDER BY rd_id) FROM rad_delivery WHERE bmc_slno = 'S1' AND all_film_details = 'Y'"))
    End Sub

    <Fact>
    Public Sub Parameters_AreReadPerHoCodeAndOutletWithDefaults()
        Dim bll As New RadiologyBLL
        Assert.Equal(3, bll.GetRADBackdaysParameter("H1"))
        Assert.Equal("O1", bll.GetRadiooutlet("H1"))
        Assert.Equal("Y", bll.GetRadiologyParaMeterSettings("H1", "O1").orderAcceptenceRequResultEntry)
        Assert.Equal(0, bll.GetRADBackdaysParameter("H9"))
        Assert.Equal("", bll.GetRadiooutlet("H9"))
        Assert.Equal("N", bll.GetRadiologyParaMeterSettings("H1", "O2").orderAcceptenceRequResultEntry)
    End Sub

    <Fact>
    Public Sub UserAccess_GroupsAndMenuRightsArePerUserAndModule()
        TestDb.Execute("INSERT INTO user_menu VALUES ('H1', 'U1', 'LR', 'ALLOW_PROVI_RESULT_PRNT'), ('H1', 'U1', 'RAD', 'OTHER')")
        Assert.Equal({"G1", "G2"}, New LabResultBLL().GetProcedureGroups("RAD", "U1").Rows.Cast(Of DataRow).Select(Function(r) CStr(r("pg_code"))).ToArray())
        Assert.Equal(0, New LabResultBLL().GetProcedureGroups("LAB", "U1").Rows.Count)
        ' Only HoCode, user and module select rows, so the RAD row inserted above must be left
        ' out, which Single checks.
        Dim rights As DataTable = New MenuBLL().GetUserMenuData("H1", "U1", "Tester", "LR", "S", "")
        Assert.Equal("ALLOW_PROVI_RESULT_PRNT", rights.Rows.Cast(Of DataRow).Single()("cmenu_uniqueid"))
    End Sub

End Class
