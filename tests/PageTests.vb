Imports System.Globalization
Imports System.Text.RegularExpressions

''' <summary>
''' Each job of the page, driven over HTTP on the started site through the real page, data layer
''' and database.
''' </summary>
Public Class PageTests
    ''' <summary>
    ''' Thirty days ahead in dd/MM/yyyy keeps the expiry in the future whenever the tests run; the
    ''' save checks expect a past expiry to be refused.
    ''' </summary>
    Private Shared ReadOnly Expiry As String = DateTime.Today.AddDays(30).ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)

    ''' <summary>
    ''' Posts the current form with these filters plus the Search button's own name and value, so
    ''' the page sees that button clicked. Boxes set by an earlier search are resent with the form
    ''' until a later post overwrites them.
    ''' </summary>
    Private Shared Function Search(page As PageClient, ParamArray filters As String()) As List(Of Long)
        page.Post(filters.Concat({"btnSearch", "Search[Alt+R]"}).ToArray())
        Return page.GridSerials
    End Function

    ''' <summary>Opens the page, finds the process by its doc# and clicks its Edit button.</summary>
    Private Shared Function Edit(serial As Long) As PageClient
        ' Each edit starts a new client, and with it a new session.
        Dim page As New PageClient()
        page.Get()
        ' Status "all" finds the process even when it already has a batch and expiry.
        Search(page, "txtDocNoSearch", serial.ToString(), "DRPserachDataViewStatus", "all")
        ' An image button posts click coordinates as .x and .y; ctl02 is the first data row of
        ' grdList.
        page.Post("grdList$ctl02$imgEdit.x", "4", "grdList$ctl02$imgEdit.y", "4")
        Return page
    End Function

    ''' <summary>
    ''' The opening grid shows the first 19 processes, by serial, that lack a batch or an expiry.
    ''' The expected list is read from the database because other rows may exist.
    ''' </summary>
    <Fact>
    Public Sub OpeningShowsTheSearchViewWithTheProcessesNotYetEnded()
        Using p As New TestProcesses()
            p.Add(82001, "OpenMachine", #12/1/2026 9:00#)
            p.Add(82002, "OpenMachine", #12/1/2026 9:00#, 0, "OB82002", #1/2/2028#)
            Dim page As New PageClient()
            page.Get()
            Dim notEnded As String = CStr(TestProcesses.Scalar("SELECT string_agg(serial::text, ',' ORDER BY serial) FROM (SELECT serial FROM cssdprocessstarthdr WHERE coalesce(stc_batchno, '') = '' OR std_expirydate IS NULL ORDER BY serial LIMIT 19) s"))
            Assert.Equal(notEnded, String.Join(",", page.GridSerials))
            Assert.DoesNotContain(82002L, page.GridSerials)
            Assert.Equal("", page.Value("txtStrlznMchnSearch"))
            ' The entry view is not rendered on opening, so its batch box is absent.
            Assert.Null(page.Value("txtBatchNo"))
        End Using
    End Sub

    <Fact>
    Public Sub SearchNarrowsTheGridAndWarnsOnNothingFoundOrABadDate()
        Using p As New TestProcesses()
            p.Add(82011, "SearchAlpha", #12/2/2026 8:00#)
            p.Add(82012, "SearchBeta", #12/3/2026 10:30#, 0, "SB82012", #1/2/2028#)
            Dim page As New PageClient()
            page.Get()
            ' 82012 has both batch and expiry, so the "yes" status keeps it alone.
            Assert.Equal({82012L}, Search(page, "txtStrlznMchnSearch", "Search", "DRPserachDataViewStatus", "yes"))
            Assert.Equal({82011L, 82012L}, Search(page, "txtStrlznMchnSearch", "Search", "DRPserachDataViewStatus", "all"))
            ' The machine text "Search" and status "all" from the previous post are still in the
            ' form and combine with these boxes.
            Assert.Equal({82012L}, Search(page, "txtDateSearch", "03/12/2026", "txtTimeSlotSearch", "10:30", "txtDurationSearch", "90", "txtProcessedBySearch", "beta", "txtDocNoSearch", "82012"))
            ' Each box filled earlier is emptied, so only the unknown machine filters and no row
            ' is found.
            Search(page, "txtStrlznMchnSearch", "NoSuchMachine", "txtDateSearch", "", "txtTimeSlotSearch", "", "txtProcessedBySearch", "", "txtDocNoSearch", "")
            Assert.Contains("ShowError('Warning','No data exists');", page.Scripts)
            ' A date not in dd/MM/yyyy form is refused with a warning.
            Search(page, "txtDateSearch", "2026-12-03")
            Assert.Contains("ShowError('Warning','Invalid Transaction Date');", page.Scripts)

            ' The footer's Search button goes back from the entry view to the grid of the search boxes.
            Search(page, "txtStrlznMchnSearch", "SearchAlpha", "txtDateSearch", "")
            page.Post("grdList$ctl02$imgEdit.x", "4", "grdList$ctl02$imgEdit.y", "4")
            Assert.Equal("82011", page.Value("txtDocNo"))
            ' Posting cmdSearch as the event target returns to the grid, which still uses
            ' "SearchAlpha" from the search boxes.
            page.Post("__EVENTTARGET", "cmdSearch")
            Assert.Equal({82011L}, page.GridSerials)
        End Using
    End Sub

    ''' <summary>
    ''' Twenty processes fill one page of 19 rows, and "Page$2" shows the twentieth, 82120.
    ''' </summary>
    <Fact>
    Public Sub ThePagerShowsNineteenRowsAPage()
        Using p As New TestProcesses()
            For serial As Long = 82101 To 82120
                p.Add(serial, "PagerMachine", #12/5/2026 9:00#)
            Next
            Dim page As New PageClient()
            page.Get()
            Assert.Equal(19, Search(page, "txtStrlznMchnSearch", "PagerMachine").Count)
            page.Post("__EVENTTARGET", "grdList", "__EVENTARGUMENT", "Page$2")
            Assert.Equal({82120L}, page.GridSerials)
        End Using
    End Sub

    <Fact>
    Public Sub EditShowsTheProcessInTheEntryView()
        Using p As New TestProcesses()
            p.Add(82201, "EditMachine", #12/5/2026 9:00#, 982201, "EB82201", #3/9/2027#)
            Dim page As PageClient = Edit(82201)
            ' The dates are shown as dd/MM/yyyy, the real end time as "dd/MM/yyyy hh:mm tt", and
            ' the appointment goes into a hidden field.
            Assert.Equal({"EditMachine", "05/12/2026", "09:00", "Tester EditMachine", "82201", "EB82201", "09/03/2027", "05/12/2026 10:30 AM", "0 / 0", "982201"},
                         {"txtStrlznMchn", "txtDate", "txtTimeSlot", "txtProcessedBy", "txtDocNo", "txtBatchNo", "txtExpiryDate", "txtrealEndTime", "txtStPressure", "hdnAppointmentNo"}.Select(AddressOf page.Value))
            ' There is one repeater row per item of the process, two here, and its kit batch
            ' KF82201 appears on the page.
            Assert.Equal(2, Regex.Matches(page.Html, "name=""rptItemSelection\$ctl\d+\$hidItemCode""").Count)
            Assert.Contains("KF82201", page.Html)
            Assert.Contains("Drawpicker();", page.Scripts)
            Assert.Contains("$('#txtDate').attr('disabled', 'disabled');", page.Scripts)
            Assert.Null(page.Value("txtStrlznMchnSearch"))
        End Using
    End Sub

    ''' <summary>
    ''' The appointment in the query string opens its process straight in the entry view. An unknown
    ''' appointment warns and registers the close click.
    ''' </summary>
    <Fact>
    Public Sub OpeningFromAnAppointmentShowsItsProcessOrWarnsAndCloses()
        Using p As New TestProcesses()
            p.Add(82301, "AppointmentMachine", #12/6/2026 9:00#, 982301)
            Dim page As New PageClient()
            page.Get("?FromAppointment=yes&appmnt=982301")
            Assert.Equal("82301", page.Value("txtDocNo"))
            Assert.Equal("AppointmentMachine", page.Value("txtStrlznMchn"))
            Assert.Contains("makeasdisable();", page.Scripts)

            page = New PageClient()
            page.Get("?FromAppointment=yes&appmnt=982309")
            Assert.Contains("ShowError('Warning','Unable to filter primary details to update process status');", page.Scripts)
            ' The close button exists, with its click bound, only once the document is ready.
            Assert.Contains("$(document).ready(function() {   $('#DivRightCloseButton').click();});", page.Scripts)
        End Using
    End Sub

    <Fact>
    Public Sub SaveRecordsTheEndOfTheProcessAndItsKits()
        Using p As New TestProcesses()
            p.Add(82401, "SaveMachine", #12/7/2026 9:00#)
            Dim page As PageClient = Edit(82401)
            ' Fields not named here keep the values the edit rendered, such as the 10:30 end time.
            page.Post("txtBatchNo", "SB82401", "txtExpiryDate", Expiry, "txtStTemp", "121", "txtStPressure", "2 / 1", "txthumidity", "55.5", "cmdSave", "Save[Alt+S]")
            Assert.Contains("ShowSuccess();", page.Scripts)
            ' After a successful save the entry view is cleared.
            Assert.Equal("", page.Value("txtBatchNo"))
            ' Humidity 55.5 reads back as 55.50, and the real end time is the edit's rendered
            ' 10:30 on the scheduled day.
            Assert.Equal("SB82401|" & DateTime.Today.AddDays(30).ToString("yyyy-MM-dd") & "|2026-12-07 10:30:00|2 / 1|121.00|55.50",
                         TestProcesses.Scalar("SELECT concat_ws('|', stc_batchno, std_expirydate, std_realendtime, stc_sterilpressure, stn_steriltemp, csn_humidity) FROM cssdprocessstarthdr WHERE serial = 82401"))
            Assert.Equal("FO:KF82401,SC:KS82401", TestProcesses.Scalar("SELECT string_agg(item || ':' || batch, ',' ORDER BY item) FROM cssdsterilizedkits WHERE serial = 82401 AND batchno = 'SB82401'"))
        End Using
    End Sub

    <Fact>
    Public Sub SaveChecksLeaveWithoutSaving()
        Using p As New TestProcesses()
            p.Add(82501, "CheckMachine", #12/8/2026 9:00#)
            p.Add(82502, "CheckMachine", #12/8/2026 9:00#, 0, "DUP82502", #1/2/2028#)
            ' Each case opens a fresh edit, sets only batch and expiry, and must warn with no
            ' batch written. The cases are a blank batch, a blank expiry, another process's batch,
            ' yesterday's expiry and a yyyy-MM-dd expiry.
            For Each check As String() In {
                    ({"", Expiry, "Batch No. cannot be blank"}),
                    ({"NEW82501", "", "Expiry date cannot be blank"}),
                    ({"DUP82502", Expiry, "Batch duplication"}),
                    ({"NEW82501", DateTime.Today.AddDays(-1).ToString("dd/MM/yyyy", CultureInfo.InvariantCulture), "Invalid expiry date"}),
                    ({"NEW82501", "2028-01-02", "Invalid Transaction Date"})}
                Dim page As PageClient = Edit(82501)
                page.Post("txtBatchNo", check(0), "txtExpiryDate", check(1), "cmdSave", "Save[Alt+S]")
                Assert.Contains("ShowError('Warning','" & check(2) & "')", page.Scripts)
                Assert.Equal(DBNull.Value, TestProcesses.Scalar("SELECT stc_batchno FROM cssdprocessstarthdr WHERE serial = 82501"))
            Next

            ' An end time in another form than the picker's is refused, not saved as none.
            Dim badEnd As PageClient = Edit(82501)
            ' A 24-hour time without AM or PM does not match the picker's format.
            badEnd.Post("txtBatchNo", "NEW82501", "txtExpiryDate", Expiry, "txtrealEndTime", "08/12/2026 13:45", "cmdSave", "Save[Alt+S]")
            Assert.Contains("ShowError('Warning','Invalid real end time');", badEnd.Scripts)
            Assert.Equal(DBNull.Value, TestProcesses.Scalar("SELECT stc_batchno FROM cssdprocessstarthdr WHERE serial = 82501"))

            ' A process saved again with its own batch is not a duplicate.
            Dim again As PageClient = Edit(82502)
            ' 82502 is saved with the batch it already holds, and the test expects success.
            again.Post("cmdSave", "Save[Alt+S]")
            Assert.Contains("ShowSuccess();", again.Scripts)
        End Using
    End Sub

    <Fact>
    Public Sub CancelClearsTheEntryViewWithTheNextDocNumber()
        Using p As New TestProcesses()
            p.Add(82601, "CancelMachine", #12/9/2026 9:00#)
            Dim page As PageClient = Edit(82601)
            page.Post("__EVENTTARGET", "cmdCancel")
            ' The next doc number is the database max + 1, padded to 5 digits.
            Dim nextDocNo As String = CLng(TestProcesses.Scalar("SELECT max(serial) + 1 FROM cssdprocessstarthdr")).ToString().PadLeft(5, "0"c)
            Assert.Equal({"", "", "", "", nextDocNo}, {"txtStrlznMchn", "txtDate", "txtTimeSlot", "txtProcessedBy", "txtDocNo"}.Select(AddressOf page.Value))
            Assert.Null(page.Value("txtStrlznMchnSearch"))
        End Using
    End Sub

    <Fact>
    Public Sub CloseAndLabelPrintingAnswerWithTheirScripts()
        Using p As New TestProcesses()
            p.Add(82701, "CloseMachine", #12/9/2026 9:00#)
            Dim page As PageClient = Edit(82701)
            ' Close answers with a script that clicks the page's close button; label printing
            ' answers with an info message.
            page.Post("__EVENTTARGET", "cmdClose")
            Assert.Contains("$('#DivRightCloseButton').click();", page.Scripts)
            page.Post("__EVENTTARGET", "cmdLabelPrinting")
            Assert.Contains("ShowError('Info','Label Printing - Under Construction');", page.Scripts)
        End Using
    End Sub

    <Fact>
    Public Sub ThePageTextLabelsEveryBoxAndDefinesTheClientFunctions()
        Using p As New TestProcesses()
            p.Add(82801, "TextMachine", #12/9/2026 9:00#)
            Dim page As New PageClient()
            ' The query value carries an apostrophe, which must not end the script's string
            ' literals.
            page.Get("?Frompendingbooking=a'b")
            For Each name As String In {"ShowError(title, message)", "ShowSuccess()", "NumbersOnly(e)", "NewCal(id, format)", "Drawpicker()", "makeasdisable()"}
                Assert.Contains("function " & name, page.Html)
            Next
            ' The three request values land inside the script's string literals.
            Assert.Equal(3, Regex.Matches(page.Html, "\$\.trim\('[^'\r\n]*'\)\.toLowerCase\(\)").Count)
            ' The grid header has eight plain column cells.
            Assert.Equal(8, Regex.Matches(page.Html, "<th>[^<]*</th>").Count)
            Assert.Contains("id=""DivRightCloseButton""", page.Html)

            page = Edit(82801)
            ' Each label's for must name the input that directly follows it, possibly across one
            ' table cell; this yields the labelled boxes in page order.
            Dim labelled As String() = Regex.Matches(page.Html, "<label for=""(\w+)"">[^<]+</label>(?:</td>\s*<td[^>]*>)?\s*<input name=""\1""").Cast(Of Match)().Select(Function(m) m.Groups(1).Value).ToArray()
            Assert.Equal({"txtStrlznMchn", "txtDate", "txtTimeSlot", "txtProcessedBy", "txtDocNo", "txtPreVaccum", "txtStTemp", "txtStPressure", "txtExuast", "txtLastVaccum", "txthumidity", "txtBatchNo", "txtStTime", "txtExpiryDate", "txtrealEndTime"}, labelled)
            ' The item table's headers must come in this order.
            Assert.Matches("<th[^>]*>Sl No</th>\s*<th[^>]*>Item</th>\s*<th[^>]*>Batch</th>\s*<th[^>]*>Qty</th>", page.Html)
        End Using
    End Sub
End Class
