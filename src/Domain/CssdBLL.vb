Imports System.Configuration
Imports System.Data
Imports Npgsql

Namespace Cylaza.Sysatro.CAS.Domain

    ''' <summary>
    ''' The sterilization processes in the database: the search grid, one process's header and
    ''' items, and what the end of a process records. Every value goes in as a parameter.
    ''' </summary>
    Public Class CssdBLL

        ''' <summary>
        ''' Read from the "CssdConnection" entry once per instance. Fill, Scalar and
        ''' UpdateBatchNoExpiry each open their own connection with it, so no connection is held
        ''' between calls.
        ''' </summary>
        Private ReadOnly connectionString As String = ConfigurationManager.ConnectionStrings("CssdConnection").ConnectionString

        ''' <summary>
        ''' The quoted aliases keep the mixed-case names the page reads, because PostgreSQL folds
        ''' unquoted names to lower case. Only the expiry is turned into text, as DD/MM/YYYY: a date
        ''' of 2027-03-09 comes back as "09/03/2027". The other columns keep their database types.
        ''' </summary>
        Private Const HeaderQuery As String =
            "SELECT machine AS ""Machine"", mcode AS ""Mcode"", scheduleddate AS ""ScheduledDate"", timeslot AS ""TimeSlot"", " &
            "duration AS ""Duration"", processedby AS ""ProcessedBy"", pbycode AS ""PBYcode"", serial AS ""Serial"", " &
            "stc_batchno AS ""STC_BATCHNO"", to_char(std_expirydate, 'DD/MM/YYYY') AS ""STD_EXPIRYDATE"", std_realendtime AS ""STD_REALENDTIME"", " &
            "stn_prevaccum AS ""STN_PREVACCUM"", stn_steriltemp AS ""STN_STERILTEMP"", stc_sterilpressure AS ""STC_STERILPRESSURE"", " &
            "stn_exuast AS ""STN_EXUAST"", stn_lastvaccum AS ""STN_LASTVACCUM"", csn_humidity AS ""CSN_HUMIDITY"", stn_steriltime AS ""STN_STERILTIME"" " &
            "FROM cssdprocessstarthdr WHERE serial = @docNo"

        ''' <summary>
        ''' Ordering by slno returns the items in their entry order, whatever order the rows were
        ''' stored in.
        ''' </summary>
        Private Const DetailQuery As String =
            "SELECT slno AS ""SLno"", itemname AS ""ItemName"", itemcode AS ""ItemCode"", batch AS ""Batch"", qty AS ""Qty"" " &
            "FROM cssdprocessstartdtl WHERE serial = @docNo ORDER BY slno"

        ''' <summary>
        ''' The processes for the search grid. Each filter applies only when given; status "yes"
        ''' keeps processes with batch and expiry set, "no" those missing either, "all" keeps all.
        ''' </summary>
        Public Function GetSearchGrid(ByVal docNo As Long, ByVal machine As String, ByVal fromDate As DateTime, ByVal timeSlot As String, ByVal duration As Integer, ByVal processedBy As String, ByVal mode As String, ByVal status As String) As DataTable
            ' "WHERE 1 = 1" lets each filter below append " AND ..." without tracking whether it
            ' is the first. ItemTypes counts the process's item rows, and TotalItems sums their
            ' qty, with 0 when there are none. For items with qty 2 and 3 that gives 2 and 5. A
            ' missing expiry becomes "" instead of NULL.
            Dim sql As String =
                "SELECT h.serial AS ""Serail"", h.machine AS ""Machine"", h.scheduleddate AS ""ScheduledDate"", h.timeslot AS ""TimeSlot"", " &
                "h.duration AS ""Duration"", h.processedby AS ""ProcessedBy"", " &
                "(SELECT count(*) FROM cssdprocessstartdtl d WHERE d.serial = h.serial) AS ""ItemTypes"", " &
                "(SELECT coalesce(sum(d.qty), 0) FROM cssdprocessstartdtl d WHERE d.serial = h.serial) AS ""TotalItems"", " &
                "h.stc_batchno AS ""BatchNo"", coalesce(to_char(h.std_expirydate, 'DD/MM/YYYY'), '') AS ""Expiry"", h.appointmentno AS ""Appointmentno"" " &
                "FROM cssdprocessstarthdr h WHERE 1 = 1"
            ' The command is built without a connection; Fill attaches one when it runs.
            Dim cmd As New NpgsqlCommand()
            ' A docNo of 0 or less means no doc filter.
            If docNo > 0 Then
                sql &= " AND h.serial = @docNo"
                cmd.Parameters.AddWithValue("docNo", docNo)
            End If
            ' VB string comparison treats Nothing as "", so Nothing also skips this filter. ILIKE
            ' with surrounding wildcards matches any part of the name regardless of case, so
            ' "filter" matches both "FilterAlpha" and "FilterBeta".
            If machine <> "" Then
                sql &= " AND h.machine ILIKE '%' || @machine || '%'"
                cmd.Parameters.AddWithValue("machine", machine)
            End If
            ' DateTime.MinValue is the "no date" value. The cast to date compares only the day, so
            ' a process at 2026-12-02 08:00 matches 2026-12-02.
            If fromDate <> DateTime.MinValue Then
                sql &= " AND h.scheduleddate::date = @fromDate"
                ' The parameter is typed as a date and its time part is dropped, so it lines up
                ' with the cast column.
                cmd.Parameters.AddWithValue("fromDate", NpgsqlTypes.NpgsqlDbType.Date, fromDate.Date)
            End If
            ' The time slot must match exactly; "10:30" does not match "10:3".
            If timeSlot <> "" Then
                sql &= " AND h.timeslot = @timeSlot"
                cmd.Parameters.AddWithValue("timeSlot", timeSlot)
            End If
            ' A duration of 0 or less means no duration filter.
            If duration > 0 Then
                sql &= " AND h.duration = @duration"
                cmd.Parameters.AddWithValue("duration", duration)
            End If
            ' This is the same case-insensitive part match as the machine filter.
            If processedBy <> "" Then
                sql &= " AND h.processedby ILIKE '%' || @processedBy || '%'"
                cmd.Parameters.AddWithValue("processedBy", processedBy)
            End If
            ' Any other status, "all" included, adds no condition. A blank batch counts as missing
            ' because coalesce turns NULL into '' before the comparison.
            Select Case status
                Case "yes"
                    sql &= " AND coalesce(h.stc_batchno, '') <> '' AND h.std_expirydate IS NOT NULL"
                Case "no"
                    sql &= " AND (coalesce(h.stc_batchno, '') = '' OR h.std_expirydate IS NULL)"
            End Select
            ' Ordering by serial keeps the grid's row order stable between searches and pages.
            cmd.CommandText = sql & " ORDER BY h.serial"
            Return Fill(cmd)
        End Function

        ''' <summary>
        ''' One process's header ("CSSDprocessStartHDR") or its items ("CSSDprocessStartDTL").
        ''' </summary>
        Public Function GetHeaderSearchResult(ByVal docNo As Long, ByVal tableName As String) As DataTable
            ' The table name picks one of the two fixed queries. An unknown name returns an empty
            ' table with no columns instead of failing.
            Dim cmd As New NpgsqlCommand()
            Select Case tableName
                Case "CSSDprocessStartHDR"
                    cmd.CommandText = HeaderQuery
                Case "CSSDprocessStartDTL"
                    cmd.CommandText = DetailQuery
                Case Else
                    Return New DataTable()
            End Select
            ' Both queries take the same @docNo, so it is added after the query is chosen.
            cmd.Parameters.AddWithValue("docNo", docNo)
            Return Fill(cmd)
        End Function

        ''' <summary>
        ''' How many processes already carry the batch number.
        ''' </summary>
        Public Function ConfirmSterilizeBatchDuplication(ByVal batchNo As String) As Integer
            ' Counts every header with exactly this batch, including the process being edited when
            ' it already carries it.
            Dim cmd As New NpgsqlCommand("SELECT count(*) FROM cssdprocessstarthdr WHERE stc_batchno = @batchNo")
            cmd.Parameters.AddWithValue("batchNo", batchNo)
            ' count(*) comes back as a bigint; CInt narrows it to the Integer the callers compare.
            Return CInt(Scalar(cmd))
        End Function

        ''' <summary>
        ''' Records the end of a process in one transaction: batch, expiry, real end time, pressure
        ''' and readings on the header of docNo (and of the appointment, when one is given), and
        ''' the kits in place of those saved before. False, with nothing written, when no header
        ''' matched.
        ''' </summary>
        Public Function UpdateBatchNoExpiry(ByVal docNo As Long, ByVal batchNo As String, ByVal expiry As DateTime, ByVal appointmentNo As Long, ByVal realEndTime As DateTime,
                                            ByVal pressure As String, ByVal preVacuum As Double, ByVal lastVacuum As Double, ByVal exhaust As Double,
                                            ByVal sterilTemp As Double, ByVal sterilTime As Double, ByVal humidity As Double,
                                            ByVal kits As List(Of CSSDSterilizedKits)) As Boolean
            ' The header update, the kit deletion and the kit inserts share one transaction, so
            ' either all of them land or none do.
            Using con As New NpgsqlConnection(connectionString)
                con.Open()
                Using trans As NpgsqlTransaction = con.BeginTransaction()
                    ' Besides the docNo header, every header of the appointment is updated when
                    ' appointmentNo is not 0. The <> 0 guard keeps a 0 from matching headers whose
                    ' appointmentno is 0. For example, docNo 81041 with appointment 981042 writes
                    ' both 81041 and 81042.
                    Dim cmd As New NpgsqlCommand(
                        "UPDATE cssdprocessstarthdr SET stc_batchno = @batchNo, std_expirydate = @expiry, std_realendtime = @realEndTime, " &
                        "stc_sterilpressure = @pressure, stn_prevaccum = @preVacuum, stn_lastvaccum = @lastVacuum, stn_exuast = @exhaust, " &
                        "stn_steriltemp = @sterilTemp, stn_steriltime = @sterilTime, csn_humidity = @humidity " &
                        "WHERE serial = @docNo OR (@appointmentNo <> 0 AND appointmentno = @appointmentNo)", con, trans)
                    cmd.Parameters.AddWithValue("docNo", docNo)
                    cmd.Parameters.AddWithValue("appointmentNo", appointmentNo)
                    cmd.Parameters.AddWithValue("batchNo", batchNo)
                    cmd.Parameters.AddWithValue("expiry", NpgsqlTypes.NpgsqlDbType.Date, expiry.Date)
                    ' DateTime.MinValue stands for "no end time" and is stored as NULL. CObj gives
                    ' both branches of If the type Object.
                    cmd.Parameters.AddWithValue("realEndTime", NpgsqlTypes.NpgsqlDbType.Timestamp, If(realEndTime = DateTime.MinValue, CObj(DBNull.Value), realEndTime))
                    ' A Nothing pressure is stored as an empty string.
                    cmd.Parameters.AddWithValue("pressure", If(pressure, ""))
                    cmd.Parameters.AddWithValue("preVacuum", preVacuum)
                    cmd.Parameters.AddWithValue("lastVacuum", lastVacuum)
                    cmd.Parameters.AddWithValue("exhaust", exhaust)
                    cmd.Parameters.AddWithValue("sterilTemp", sterilTemp)
                    cmd.Parameters.AddWithValue("sterilTime", sterilTime)
                    cmd.Parameters.AddWithValue("humidity", humidity)
                    ' When no header matched, for example docNo 81049 with appointment 0, the
                    ' transaction rolls back before any kit is touched.
                    If cmd.ExecuteNonQuery() = 0 Then
                        trans.Rollback()
                        Return False
                    End If

                    ' Kits are deleted and rewritten only under docNo, never under the
                    ' appointment's headers. Saving one kit after two leaves one row.
                    Dim delete As New NpgsqlCommand("DELETE FROM cssdsterilizedkits WHERE serial = @docNo", con, trans)
                    delete.Parameters.AddWithValue("docNo", docNo)
                    delete.ExecuteNonQuery()
                    ' A Nothing list throws here, before Commit, so disposing the transaction
                    ' leaves nothing written. An empty list leaves the process with no kits.
                    For Each kit As CSSDSterilizedKits In kits
                        ' Each kit row stores the process's batch number next to the kit's own
                        ' batch.
                        Dim insert As New NpgsqlCommand("INSERT INTO cssdsterilizedkits (serial, batchno, item, batch) VALUES (@docNo, @batchNo, @item, @batch)", con, trans)
                        insert.Parameters.AddWithValue("docNo", docNo)
                        insert.Parameters.AddWithValue("batchNo", batchNo)
                        insert.Parameters.AddWithValue("item", If(kit.Item, ""))
                        insert.Parameters.AddWithValue("batch", If(kit.Batch, ""))
                        insert.ExecuteNonQuery()
                    Next
                    ' The transaction commits only after every insert has run.
                    trans.Commit()
                    Return True
                End Using
            End Using
        End Function

        ''' <summary>
        ''' The Serial of the process of an appointment; 0 when there is none.
        ''' </summary>
        Public Function GetSerailFromAppointment(ByVal appointmentNo As String) As Long
            ' When several processes share the appointment, the lowest serial is returned.
            Dim cmd As New NpgsqlCommand("SELECT serial FROM cssdprocessstarthdr WHERE appointmentno = @appointmentNo ORDER BY serial LIMIT 1")
            ' Val reads the leading number of the text, so a text that does not start with digits
            ' becomes 0.
            cmd.Parameters.AddWithValue("appointmentNo", CLng(Val(appointmentNo)))
            ' ExecuteScalar gives Nothing when no row matched; that case returns 0, as for 981059.
            Dim serial As Object = Scalar(cmd)
            If serial Is Nothing Then Return 0
            Return CLng(serial)
        End Function

        ''' <summary>
        ''' The next process serial, zero-padded to the given number of digits.
        ''' </summary>
        Public Function NextDocNo(ByVal digits As Integer) As String
            ' With no headers, coalesce yields 0 + 1 = 1. The number is only read here; no row is
            ' inserted.
            Dim cmd As New NpgsqlCommand("SELECT coalesce(max(serial), 0) + 1 FROM cssdprocessstarthdr")
            ' PadLeft only adds zeros: 82602 with 9 digits gives "000082602", and a longer number
            ' is returned whole.
            Return CLng(Scalar(cmd)).ToString().PadLeft(digits, "0"c)
        End Function

        ''' <summary>
        ''' The adapter opens and closes the still-closed connection itself, and it names the
        ''' table's columns after the query's aliases.
        ''' </summary>
        Private Function Fill(ByVal cmd As NpgsqlCommand) As DataTable
            Dim dt As New DataTable()
            Using con As New NpgsqlConnection(connectionString)
                cmd.Connection = con
                Using adapter As New NpgsqlDataAdapter(cmd)
                    adapter.Fill(dt)
                End Using
            End Using
            Return dt
        End Function

        ''' <summary>
        ''' ExecuteScalar needs an open connection, hence the explicit Open. The raw object is
        ''' returned, Nothing when there is no row.
        ''' </summary>
        Private Function Scalar(ByVal cmd As NpgsqlCommand) As Object
            Using con As New NpgsqlConnection(connectionString)
                con.Open()
                cmd.Connection = con
                Return cmd.ExecuteScalar()
            End Using
        End Function

    End Class

End Namespace
