Imports System.Configuration
Imports Npgsql

' Tests share one database and one site: they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Started processes that a test makes in the project's database, each with two items, and
''' removes again when disposed.
''' </summary>
Public Class TestProcesses
    Implements IDisposable

    Public Shared ReadOnly ConnectionString As String = ConfigurationManager.ConnectionStrings("CssdConnection").ConnectionString
    Public ReadOnly Serials As New List(Of Long)

    ''' <summary>Adds one process: serial, machine name, scheduled start, appointment, and optionally batch and expiry.</summary>
    Public Function Add(serial As Long, machine As String, scheduled As DateTime, Optional appointmentNo As Long = 0, Optional batchNo As String = Nothing, Optional expiry As Object = Nothing) As Long
        Remove(serial)
        Serials.Add(serial)
        Execute("INSERT INTO cssdprocessstarthdr (serial, mcode, machine, scheduleddate, timeslot, duration, pbycode, processedby, appointmentno, stc_batchno, std_expirydate) " &
                "VALUES (@s, 'M' || @s, @m, @d, to_char(@d, 'HH24:MI'), 90, 'P7', 'Tester ' || @m, @a, @b, @e)",
                "s", serial, "m", machine, "d", scheduled, "a", If(appointmentNo = 0, CObj(DBNull.Value), appointmentNo), "b", If(batchNo, CObj(DBNull.Value)), "e", If(expiry, CObj(DBNull.Value)))
        Execute("INSERT INTO cssdprocessstartdtl (serial, slno, itemcode, itemname, batch, qty) VALUES (@s, 1, 'SC', 'Scissors', 'KS' || @s, 2), (@s, 2, 'FO', 'Forceps', 'KF' || @s, 3)", "s", serial)
        Return serial
    End Function

    Public Shared Sub Remove(serial As Long)
        Execute("DELETE FROM cssdprocessstarthdr WHERE serial = @s", "s", serial)
    End Sub

    Public Shared Function Scalar(sql As String, ParamArray nameValues As Object()) As Object
        Using con As New NpgsqlConnection(ConnectionString)
            con.Open()
            Using cmd As New NpgsqlCommand(sql, con)
                For i As Integer = 0 To nameValues.Length - 1 Step 2
                    cmd.Parameters.AddWithValue(CStr(nameValues(i)), nameValues(i + 1))
                Next
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    Public Shared Sub Execute(sql As String, ParamArray nameValues As Object())
        Scalar(sql, nameValues)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each serial As Long In Serials
            Remove(serial)
        Next
    End Sub
End Class
