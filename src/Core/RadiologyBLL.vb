Imports System.Text
Imports Cylaza.Mediware.CAS.Domain
Imports Npgsql

Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>
    ''' Radiology parameters, the result list, and print and delivery records.
    ''' </summary>
    Public Class RadiologyBLL

        ''' <summary>
        ''' Each bill line (c) with its bill (b), patient (p), procedure (d) and result (r).
        ''' </summary>
        Private Const ResultJoins As String = " FROM bill_line c JOIN bill b ON b.bm_no = c.bm_no JOIN patient p ON p.pt_no = b.pt_no" &
            " JOIN procedure d ON d.pd_code = c.pd_code JOIN rad_result r ON r.bmc_slno = c.bmc_slno AND r.bmc_cnt = c.bmc_cnt"

        ''' <summary>
        ''' Days before today that the list starts from; 0 when the HoCode has no parameters.
        ''' </summary>
        Public Function GetRADBackdaysParameter(ByVal HoCode As String) As Integer
            Dim table As DataTable = Database.Query("SELECT backdays FROM rad_ho_parameter WHERE ho_code = @ho", "ho", HoCode)
            Return If(table.Rows.Count > 0, CInt(table.Rows(0)("backdays")), 0)
        End Function

        ''' <summary>
        ''' The radiology outlet of the HoCode; empty when it has none.
        ''' </summary>
        Public Function GetRadiooutlet(ByVal HoCode As String) As String
            Dim table As DataTable = Database.Query("SELECT rad_outlet FROM rad_ho_parameter WHERE ho_code = @ho", "ho", HoCode)
            Return If(table.Rows.Count > 0, CStr(table.Rows(0)("rad_outlet")), "")
        End Function

        ''' <summary>
        ''' The outlet's parameters; both flags are "N" when it has none.
        ''' </summary>
        Public Function GetRadiologyParaMeterSettings(ByVal HoCode As String, ByVal OutletCode As String) As RadiologyParameterDTO
            Dim settings As New RadiologyParameterDTO
            Dim table As DataTable = Database.Query("SELECT delivery_marking_on_print, order_acceptance_before_entry FROM rad_outlet_parameter WHERE ho_code = @ho AND ou_code = @outlet", "ho", HoCode, "outlet", OutletCode)
            If table.Rows.Count > 0 Then
                settings.ResultDelimarkingOnResultPrint = CStr(table.Rows(0)("delivery_marking_on_print"))
                settings.orderAcceptenceRequResultEntry = CStr(table.Rows(0)("order_acceptance_before_entry"))
            End If
            Return settings
        End Function

        ''' <summary>
        ''' One row per bill line with a result, of the outlet and the listed procedure groups,
        ''' whose bill date (DateType "B") or result entry date ("E") falls on a day from FromDate
        ''' to ToDate.
        ''' </summary>
        Public Function GetResultPrint(ByVal OutletCode As String, ByVal PgCodeList As String, ByVal FromDate As Date, ByVal ToDate As Date, ByVal HoCode As String, ByVal DateType As String) As DataTable
            Dim dateColumn As String = If(DateType = "E", "r.scan_entrydate", "b.bmd_date")
            Return Database.Query("SELECT c.bmc_slno, b.bm_no, b.bmd_date, r.src_radorderno, b.pt_no, p.ptc_name, d.pdc_desc, c.bmc_er, c.bmc_ipopind," &
                " p.ptc_pttype, p.ptc_mlc, r.scan_printed, r.scan_checked, r.scan_entered, b.ip_no, c.bmc_mobileno" &
                ResultJoins &
                " WHERE b.ou_code = @outlet AND b.ho_code = @ho AND d.pg_code = ANY(@groups)" &
                " AND " & dateColumn & " >= @from AND " & dateColumn & " < @to ORDER BY b.bmd_date, c.bmc_slno, c.bmc_cnt",
                "outlet", OutletCode, "ho", HoCode, "groups", SplitQuotedList(PgCodeList), "from", FromDate.Date, "to", ToDate.Date.AddDays(1))
        End Function

        ''' <summary>
        ''' The result rows of the listed bill serials.
        ''' </summary>
        Public Function GetResultForPrinting(ByVal BmcSlnoList As String) As DataTable
            Return Database.Query("SELECT b.bm_no, b.pt_no, p.ptc_name, c.bmc_slno, p.ptc_email, r.scan_no, r.scan_printed, r.scan_checked, r.tsc_pdcodesub," &
                " c.pd_code, c.bmc_cnt, r.src_repstatus, d.pg_code, r.resulttest" &
                ResultJoins &
                " WHERE c.bmc_slno = ANY(@bills) ORDER BY b.bm_no, c.bmc_cnt",
                "bills", SplitQuotedList(BmcSlnoList))
        End Function

        ''' <summary>
        ''' Marks the listed results printed; False when the save fails.
        ''' </summary>
        Public Function SavePrintStatus(ByVal items As List(Of RadiolyPrintStatusDTO)) As Boolean
            Return SaveAll("UPDATE rad_result SET scan_printed = 'Y' WHERE scan_no = @scan", items,
                Sub(command, item) command.Parameters.AddWithValue("scan", item.ScanNo))
        End Function

        ''' <summary>
        ''' Stores one delivery record per item; False when the save fails.
        ''' </summary>
        Public Function SaveDeliveryOnPrinting(ByVal items As List(Of RadiologyResultDeliveryDTO)) As Boolean
            Return SaveAll("INSERT INTO rad_delivery (bmc_slno, bmc_cnt, pd_code, us_code, apply_all_bills, delivered_to, all_film_details)" &
                " VALUES (@slno, @cnt, @pd, @user, @allbills, @to, @film)", items,
                Sub(command, item)
                    command.Parameters.AddWithValue("slno", item.BmcSlno)
                    command.Parameters.AddWithValue("cnt", item.BmcCnt)
                    command.Parameters.AddWithValue("pd", item.PdCode)
                    command.Parameters.AddWithValue("user", item.UsCode)
                    command.Parameters.AddWithValue("allbills", item.ApplayAllBills)
                    command.Parameters.AddWithValue("to", item.DeliverdTo)
                    command.Parameters.AddWithValue("film", item.AllFilimDetails)
                End Sub)
        End Function

        ''' <summary>
        ''' Runs the statement once per item in one transaction; a failure rolls all back, is
        ''' logged and returns False.
        ''' </summary>
        Private Function SaveAll(Of T)(ByVal sql As String, ByVal items As List(Of T), ByVal bind As Action(Of NpgsqlCommand, T)) As Boolean
            Try
                Using connection As NpgsqlConnection = Database.Connect(), transaction As NpgsqlTransaction = connection.BeginTransaction()
                    For Each item As T In items
                        Using command As New NpgsqlCommand(sql, connection, transaction)
                            bind(command, item)
                            command.ExecuteNonQuery()
                        End Using
                    Next
                    transaction.Commit()
                End Using
                Return True
            Catch ex As Exception
                Dim log As New GenFunction
                log.AddToLogFile("Method : RadiologyBLL.SaveAll , Exception: " & ex.Message, ex)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Splits a list written as 'A','B' (a quote inside an item doubled, as in SQL) into its
        ''' items; text outside quotes is taken as it is, trimmed, and empty items are dropped.
        ''' </summary>
        Private Shared Function SplitQuotedList(ByVal list As String) As String()
            Dim items As New List(Of String)
            Dim item As New StringBuilder
            Dim quoted As Boolean = False
            Dim text As String = If(list, "") & ","
            For i As Integer = 0 To text.Length - 1
                Dim ch As Char = text(i)
                If ch = "'"c AndAlso quoted AndAlso i + 1 < text.Length AndAlso text(i + 1) = "'"c Then
                    item.Append(ch)
                    i += 1
                ElseIf ch = "'"c Then
                    quoted = Not quoted
                ElseIf ch = ","c AndAlso Not quoted Then
                    If item.ToString().Trim().Length > 0 Then items.Add(item.ToString().Trim())
                    item.Clear()
                Else
                    item.Append(ch)
                End If
            Next
            Return items.ToArray()
        End Function

    End Class

End Namespace
