Imports System.Data
Imports Cylaza.Sysatro.CAS.Core
Imports Cylaza.Sysatro.CAS.Domain

''' <summary>The data layer's rules, against the project's database.</summary>
Public Class CssdBLLTests
    ''' <summary>
    ''' Uses the connection from the test project's configuration; every test here adds its own
    ''' processes through TestProcesses.
    ''' </summary>
    Private ReadOnly bll As New CssdBLL()

    ''' <summary>
    ''' Runs the search grid with every filter off except the ones named, and returns the Serail
    ''' column in grid order. An omitted day is passed as DateTime.MinValue, the value that turns
    ''' off the date filter.
    ''' </summary>
    Private Function Grid(machine As String, Optional status As String = "all", Optional docNo As Long = 0, Optional day As Date = Nothing, Optional slot As String = "", Optional duration As Integer = 0, Optional processedBy As String = "") As Long()
        Return bll.GetSearchGrid(docNo, machine, If(day = Nothing, DateTime.MinValue, day), slot, duration, processedBy, "ProcessEnd", status).Rows.Cast(Of DataRow)().Select(Function(r) CLng(r("Serail"))).ToArray()
    End Function

    ''' <summary>
    ''' 81001 has neither batch nor expiry, 81002 has only a batch, and 81003 has both. So "yes"
    ''' keeps 81003 alone, "no" keeps the two missing either value, and "all" keeps all three.
    ''' </summary>
    <Fact>
    Public Sub SearchGridStatusSplitsOnBatchAndExpiryAndCarriesTheGridsColumns()
        Using p As New TestProcesses()
            p.Add(81001, "StatusMachine", #12/1/2026 9:00#)
            p.Add(81002, "StatusMachine", #12/1/2026 9:00#, batchNo:="SB81002")
            p.Add(81003, "StatusMachine", #12/1/2026 9:00#, 981003, "SB81003", #1/2/2028#)
            Assert.Equal({81003L}, Grid("StatusMachine", "yes"))
            Assert.Equal({81001L, 81002L}, Grid("StatusMachine", "no"))
            Assert.Equal({81001L, 81002L, 81003L}, Grid("StatusMachine", "all"))

            ' The grid binds these names in this order, including the "Serail" spelling.
            Dim table As DataTable = bll.GetSearchGrid(81003, "", DateTime.MinValue, "", 0, "", "ProcessEnd", "all")
            Assert.Equal({"Serail", "Machine", "ScheduledDate", "TimeSlot", "Duration", "ProcessedBy", "ItemTypes", "TotalItems", "BatchNo", "Expiry", "Appointmentno"}, table.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName))
            Dim row As DataRow = table.Rows(0)
            ' ItemTypes 2 and TotalItems 5 are the count and quantity sum of the process's item
            ' rows. The expiry #1/2/2028# (January 2) reads as "02/01/2028".
            Assert.Equal({"StatusMachine", "2", "5", "SB81003", "02/01/2028", "981003"}, {row("Machine"), row("ItemTypes"), row("TotalItems"), row("BatchNo"), row("Expiry"), row("Appointmentno")}.Select(Function(v) CStr(v)))
            ' A NULL expiry arrives as "" through coalesce, not as DBNull.
            Assert.Equal("", bll.GetSearchGrid(81001, "", DateTime.MinValue, "", 0, "", "ProcessEnd", "all").Rows(0)("Expiry"))
        End Using
    End Sub

    ''' <summary>
    ''' The machine and processedBy filters ignore case and match any part of the text. The date
    ''' filter ignores the time of day, and duration and slot must match exactly.
    ''' </summary>
    <Fact>
    Public Sub SearchGridFiltersNarrowTheRows()
        Using p As New TestProcesses()
            p.Add(81011, "FilterAlpha", #12/2/2026 8:00#)
            p.Add(81012, "FilterBeta", #12/3/2026 10:30#)
            Assert.Equal({81011L, 81012L}, Grid("filter"))
            Assert.Equal({81012L}, Grid("FILTERBETA"))
            Assert.Equal({81012L}, Grid("Filter", docNo:=81012))
            Assert.Equal({81011L}, Grid("Filter", day:=#12/2/2026#))
            Assert.Equal({81012L}, Grid("Filter", slot:="10:30"))
            Assert.Equal({81011L, 81012L}, Grid("Filter", duration:=90))
            Assert.Empty(Grid("Filter", duration:=45))
            Assert.Equal({81011L}, Grid("Filter", processedBy:="tester filteralpha"))
        End Using
    End Sub

    ''' <summary>
    ''' The header's aliases must equal the names the page reads. The expiry #3/9/2027# (March 9)
    ''' comes back as the text "09/03/2027".
    ''' </summary>
    <Fact>
    Public Sub HeaderAndItemsCarryThePagesColumnNames()
        Using p As New TestProcesses()
            p.Add(81021, "ReadMachine", #12/4/2026 9:00#, 0, "RB81021", #3/9/2027#)
            Dim header As DataTable = bll.GetHeaderSearchResult(81021, "CSSDprocessStartHDR")
            Assert.Equal({"Machine", "Mcode", "ScheduledDate", "TimeSlot", "Duration", "ProcessedBy", "PBYcode", "Serial", "STC_BATCHNO", "STD_EXPIRYDATE", "STD_REALENDTIME",
                          "STN_PREVACCUM", "STN_STERILTEMP", "STC_STERILPRESSURE", "STN_EXUAST", "STN_LASTVACCUM", "CSN_HUMIDITY", "STN_STERILTIME"},
                         header.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName))
            Assert.Equal("ReadMachine", header.Rows(0)("Machine"))
            Assert.Equal(#12/4/2026 9:00#, header.Rows(0)("ScheduledDate"))
            Assert.Equal("09/03/2027", header.Rows(0)("STD_EXPIRYDATE"))

            Dim items As DataTable = bll.GetHeaderSearchResult(81021, "CSSDprocessStartDTL")
            Assert.Equal({"SLno", "ItemName", "ItemCode", "Batch", "Qty"}, items.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName))
            ' The items come in slno order, so Scissors precedes Forceps.
            Assert.Equal({"Scissors", "Forceps"}, items.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("ItemName"))))
            ' An unknown serial gives a table with columns but no rows.
            Assert.Empty(bll.GetHeaderSearchResult(81099, "CSSDprocessStartHDR").Rows)
        End Using
    End Sub

    ''' <summary>
    ''' The count is 0 before the headers exist and 2 after, so a process already holding the batch
    ''' counts too.
    ''' </summary>
    <Fact>
    Public Sub BatchDuplicationCountsTheProcessesWithThatBatch()
        Using p As New TestProcesses()
            Assert.Equal(0, bll.ConfirmSterilizeBatchDuplication("DUP81031"))
            p.Add(81031, "DupMachine", #12/4/2026 9:00#, batchNo:="DUP81031")
            p.Add(81032, "DupMachine", #12/4/2026 9:00#, batchNo:="DUP81031")
            Assert.Equal(2, bll.ConfirmSterilizeBatchDuplication("DUP81031"))
        End Using
    End Sub

    <Fact>
    Public Sub UpdateBatchNoExpiryWritesTheHeaderAndReplacesTheKits()
        Using p As New TestProcesses()
            p.Add(81041, "SaveMachine", #12/4/2026 9:00#, 981041)
            p.Add(81042, "SaveMachine", #12/4/2026 9:00#, 981042)
            Dim kits As New List(Of CSSDSterilizedKits) From {New CSSDSterilizedKits With {.Item = "SC", .Batch = "KS1"}, New CSSDSterilizedKits With {.Item = "FO", .Batch = "KF1"}}
            ' With appointment 0 only 81041 is written. The readings come back with two decimals,
            ' so 4.5 reads as "4.50".
            Assert.True(bll.UpdateBatchNoExpiry(81041, "UB81041", #1/2/2028#, 0, #12/4/2026 10:45#, "2 / 1", 4.5, 3, 2, 121, 20, 55.25, kits))
            Assert.Equal("UB81041|2028-01-02|2026-12-04 10:45:00|2 / 1|4.50|3.00|2.00|121.00|20.00|55.25",
                         TestProcesses.Scalar("SELECT concat_ws('|', stc_batchno, std_expirydate, std_realendtime, stc_sterilpressure, stn_prevaccum, stn_lastvaccum, stn_exuast, stn_steriltemp, stn_steriltime, csn_humidity) FROM cssdprocessstarthdr WHERE serial = 81041"))
            ' Each kit row carries the process batch UB81041 besides its own batch.
            Assert.Equal("FO:KF1:UB81041,SC:KS1:UB81041", TestProcesses.Scalar("SELECT string_agg(item || ':' || batch || ':' || batchno, ',' ORDER BY item) FROM cssdsterilizedkits WHERE serial = 81041"))
            ' 81042 shares no appointment in this call and so stays unwritten.
            Assert.Equal(DBNull.Value, TestProcesses.Scalar("SELECT stc_batchno FROM cssdprocessstarthdr WHERE serial = 81042"))

            ' A second save replaces the kits; a blank end time is stored as NULL; the appointment's header is written too.
            Assert.True(bll.UpdateBatchNoExpiry(81041, "UB81041B", #1/3/2028#, 981042, DateTime.MinValue, "0 / 0", 0, 0, 0, 0, 0, 0, kits.Take(1).ToList()))
            ' The second save's single kit replaces the earlier two.
            Assert.Equal(1L, TestProcesses.Scalar("SELECT count(*) FROM cssdsterilizedkits WHERE serial = 81041"))
            Assert.Equal(DBNull.Value, TestProcesses.Scalar("SELECT std_realendtime FROM cssdprocessstarthdr WHERE serial = 81041"))
            ' Appointment 981042 made the update reach header 81042 as well.
            Assert.Equal("UB81041B", TestProcesses.Scalar("SELECT stc_batchno FROM cssdprocessstarthdr WHERE serial = 81042"))

            ' Serial 81049 has no header, so the call returns False and the count shows nothing
            ' was written.
            Assert.False(bll.UpdateBatchNoExpiry(81049, "UB81049", #1/2/2028#, 0, DateTime.MinValue, "", 0, 0, 0, 0, 0, 0, New List(Of CSSDSterilizedKits)))
            Assert.Equal(0L, TestProcesses.Scalar("SELECT count(*) FROM cssdprocessstarthdr WHERE stc_batchno = 'UB81049'"))
        End Using
    End Sub

    ''' <summary>
    ''' 981051 belongs to 81051; 981059 belongs to no process and gives 0.
    ''' </summary>
    <Fact>
    Public Sub SerialFromAppointmentIsZeroWhenNoProcessHasIt()
        Using p As New TestProcesses()
            p.Add(81051, "AppointmentMachine", #12/4/2026 9:00#, 981051)
            Assert.Equal(81051L, bll.GetSerailFromAppointment("981051"))
            Assert.Equal(0L, bll.GetSerailFromAppointment("981059"))
        End Using
    End Sub

    ''' <summary>
    ''' The new process takes the current max + 1, so NextDocNo must return one more than that,
    ''' padded to 9 digits.
    ''' </summary>
    <Fact>
    Public Sub NextDocNoIsTheLargestSerialPlusOnePadded()
        Using p As New TestProcesses()
            Dim serial As Long = CLng(TestProcesses.Scalar("SELECT coalesce(max(serial), 0) + 1 FROM cssdprocessstarthdr"))
            p.Add(serial, "NextMachine", #12/4/2026 9:00#)
            Assert.Equal((serial + 1).ToString().PadLeft(9, "0"c), bll.NextDocNo(9))
        End Using
    End Sub

    <Fact>
    Public Sub ConvertToDateAcceptsOnlyTheExactFormat()
        Dim gen As New GenFunction()
        ' Starts from a known value so the test can show that failed parses leave result
        ' unchanged.
        Dim result As DateTime = #1/1/2000#
        Assert.True(gen.ConvertToDate("15/12/2026 10:30 PM", result, "dd/MM/yyyy hh:mm tt"))
        Assert.Equal(#12/15/2026 10:30 PM#, result)
        Assert.False(gen.ConvertToDate("2026-12-16", result, "dd/MM/yyyy"))
        ' February 31 is no real date, so even the right format fails.
        Assert.False(gen.ConvertToDate("31/02/2026", result, "dd/MM/yyyy"))
        Assert.Equal(#12/15/2026 10:30 PM#, result)
    End Sub
End Class
