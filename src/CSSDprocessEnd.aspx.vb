' Records the end of a sterilization process. A user finds a started process, either from a search
' grid or directly from an appointment number in the query string, reviews its header and item
' list, and saves a batch number, expiry date, real end time and cycle readings through CssdBLL.
' Page_Load picks the entry path, ListGridViewforSearch fills the inputs from the stored header
' and detail rows, and cmdSave_Click validates those inputs and writes them back. The page
' switches between a search panel and a data-entry panel. Because no DataTable is kept between
' postbacks, the item repeater is rebuilt from its own hidden fields on each command. Client
' effects such as disabling inputs or showing messages are sent as registered scripts, and a
' ViewState flag remembers whether the header inputs are disabled.
Imports System.Data
Imports System.Globalization
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls
Imports Cylaza.Sysatro.CAS.Domain
Imports Cylaza.Sysatro.CAS.Core

Partial Class CSSD_CSSDprocessEnd
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' On the first request only, this resets the grace period, hides the cancel and label-printing
    ''' buttons, and then chooses between two entry paths. When FromAppointment is YES, the page
    ''' opens straight on the process linked to the appmnt number and returns early, so the search
    ''' panel is never shown. Any other value falls through to searchActivation, which shows the
    ''' search grid. Postbacks skip all of this and leave control state to the event handlers.
    ''' </summary>
    Protected Sub Page_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        If Not Page.IsPostBack Then
            Try
                ' cmdSave_Click adds this many days to today to get the earliest accepted expiry
                ' date; zero means an expiry of today or later passes.
                hdnGracePeriod.Value = 0

                cmdCancel.Style.Add("display", "none") 'for block
                cmdLabelPrinting.Style.Add("display", "none") 'for label


                If Len(Request("FromAppointment")) > 0 Then
                    If Request("FromAppointment").ToString.Trim.ToUpper = "YES" Then
                        Dim processStartSerial As Long = 0
                        If Len(Request("appmnt")) > 0 Then
                            hdnAppointmentNo.Value = Request("appmnt")
                        Else
                            hdnAppointmentNo.Value = ""
                        End If

                        'get from appointment
                        If Len(hdnAppointmentNo.Value) > 0 Then
                            ' A serial of zero or less means no started process was found for the
                            ' appointment, so a warning is shown and the panel's close button is
                            ' clicked once the document is ready. If appmnt is missing, nothing is
                            ' loaded, but the method still exits without showing the search panel.
                            processStartSerial = New Cylaza.Sysatro.CAS.Domain.CssdBLL().GetSerailFromAppointment(hdnAppointmentNo.Value) 'load only selected record
                            If processStartSerial > 0 Then
                                LoadSelectedProcess(processStartSerial)
                                ' This runs after LoadSelectedProcess has filled the inputs, so
                                ' the client function acts on the loaded record.
                                RunScript("makeasdisable();", False)
                            Else
                                RunScript("ShowError('Warning','Unable to filter primary details to update process status');", False)
                                RunScript("$('#DivRightCloseButton').click();", True)
                            End If
                        End If
                        Exit Sub
                    End If
                End If
                searchActivation()
            Catch ex As Exception
                ' Errors are only logged; the page renders with whatever state was set before the
                ' failure.
                Dim objGen As GenFunction = New GenFunction()
                objGen.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Builds a zero-padded first document number. The loop runs from 0 to noOfDigits inclusive, so
    ''' it appends noOfDigits + 1 zeros, and Right keeps the last noOfDigits characters of that
    ''' string plus "1". With the default 6 this gives "0000000" &amp; "1", then "000001". It also
    ''' colors txtDocNo navy. initializeDatas takes its number from CssdBLL.NextDocNo instead.
    ''' </summary>
    Public Function nextDocNo(Optional noOfDigits As Integer = 6) As String
        Dim maxno As String = ""
        Dim lenght As Integer
        For lenght = 0 To noOfDigits
            maxno = maxno & "0"
        Next
        txtDocNo.Style.Add("color", "navy")

        nextDocNo = Microsoft.VisualBasic.Right(maxno & "1", noOfDigits)
    End Function

    ''' <summary>
    ''' Binds an empty three-column table so the repeater renders with no item rows. It returns True
    ''' even when binding fails and the error is only logged.
    ''' </summary>
    Private Function FillRepeater() As Boolean
        Try
            'Repeater Table
            Dim dt As DataTable = New DataTable()
            dt.Columns.Add("SLno")
            dt.Columns.Add("ItemName")
            dt.Columns.Add("Qty")
            'Bind Repeater
            rptItemSelection.DataSource = dt
            rptItemSelection.DataBind()
        Catch ex As Exception
            Dim objGen As GenFunction = New GenFunction()
            objGen.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Shows the three data-entry rows, the footer tools and the item repeater, and hides the
    ''' search row. SearchVisible sets the exact opposite, so after either call only one panel is
    ''' visible.
    ''' </summary>
    Public Sub DataEntryVisible()
        Try
            DataEntryRow_1.Visible = True
            DataEntryRow_2.Visible = True
            DataEntryRow_3.Visible = True
            SearchROW.Visible = False
            divFooterTools.Visible = True
            divRepeater.Visible = True
        Catch ex As Exception
            Dim objGen As GenFunction = New GenFunction()
            objGen.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    Public Sub SearchVisible()
        Try
            DataEntryRow_1.Visible = False
            DataEntryRow_2.Visible = False
            DataEntryRow_3.Visible = False
            SearchROW.Visible = True
            divFooterTools.Visible = False
            divRepeater.Visible = False

        Catch ex As Exception
            Dim objGen As GenFunction = New GenFunction()
            objGen.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Prepares a blank entry form. It clears the disabled-header flag so ItemCommand stops
    ''' re-disabling the header inputs, switches to the entry panel, empties the repeater, takes the
    ''' next five-digit document number from CssdBLL and focuses the machine input on the client.
    ''' clear calls it after blanking the header inputs.
    ''' </summary>
    Public Sub initializeDatas()
        Try
            ViewState("statusBaseControl") = ""
            DataEntryVisible() 'if we want to change it to display search or view mode
            Dim cssd As New CssdBLL
            FillRepeater()
            txtDocNo.Value = cssd.NextDocNo(5)
            RunScript("$('#txtStrlznMchn').focus();$('#divDictionary').hide();")
        Catch ex As Exception
            Dim objGen As GenFunction = New GenFunction()
            objGen.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try

    End Sub

    ''' <summary>
    ''' Handles the add, delete and edit buttons of the item repeater. The list is not kept
    ''' server-side, so each command rebuilds a DataTable from the hidden fields rendered in each
    ''' repeater item, changes it and binds it back. Serial numbers are reassigned from 1 in display
    ''' order on every rebuild. Any exception sends the browser to ErrorForm.aspx with the message
    ''' in the query string.
    ''' </summary>
    Protected Sub rptItemSelection_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.RepeaterCommandEventArgs) Handles rptItemSelection.ItemCommand
        Try
            'Repeater Table        
            Dim dt As DataTable = New DataTable()
            Dim dr As DataRow
            Dim SLNo As Integer = 0
            Dim SelectedSLNo As Integer = 0
            Dim isHeaderEnabledNow As Boolean = False

            ' The column is named SlNo, while the rows below use SLno and SLNo. DataTable column
            ' lookup ignores case when only one column matches, so all three spellings reach this
            ' column.
            dt.Columns.Add("SlNo")
            dt.Columns.Add("ItemCode")
            dt.Columns.Add("ItemName")
            dt.Columns.Add("Qty")

            ViewState("Added") = ""

            'sample base control behavire for adding record
            If ViewState("statusBaseControl") = "disabled" Then
                setBaseControlsDisabled()
                isHeaderEnabledNow = True
            End If

            'Check Command Of Button   
            Select Case e.CommandName
                Case "AddRow"
                    ' The repeater's last child control holds the entry row where a new or edited
                    ' item is typed. Both its item and quantity fields must be filled before
                    ' anything is rebuilt.
                    Dim ctrl As Control = rptItemSelection.Controls(rptItemSelection.Controls.Count - 1).Controls(0)

                    If DirectCast(ctrl.FindControl("txtITEMS"), TextBox).Text = "" Then
                        RunScript("ShowError('Warning','Department Name cannot be blank');")
                        DirectCast(ctrl.FindControl("txtITEMS"), TextBox).Focus()
                        Exit Sub
                    ElseIf DirectCast(ctrl.FindControl("txtQTY"), TextBox).Text = "" Then
                        RunScript("ShowError('Warning','Quantity cannot be blank');")
                        DirectCast(ctrl.FindControl("txtQTY"), TextBox).Focus()
                        Exit Sub
                    End If

                    ctrl = Nothing

                    'Existing Items Add To Table   
                    With rptItemSelection
                        ' Copies the listed rows from their hidden fields and renumbers them 1, 2,
                        ' 3 and so on, so gaps left by earlier deletes disappear. Val turns a
                        ' blank or non-numeric quantity into 0.
                        dt.Clear()
                        For i As Integer = 0 To rptItemSelection.Items.Count() - 1
                            dr = dt.NewRow
                            SLNo = SLNo + 1

                            dr("SLno") = SLNo
                            dr("ItemCode") = DirectCast(.Items(i).FindControl("hidItemCode"), HtmlInputHidden).Value
                            dr("ItemName") = DirectCast(.Items(i).FindControl("hidItemName"), HtmlInputHidden).Value
                            dr("Qty") = Val(DirectCast(.Items(i).FindControl("hidQty"), HtmlInputHidden).Value)


                            SelectedSLNo = dr("SLno")
                            dt.Rows.Add(dr)
                        Next
                    End With


                    'Added new row to footer repeater

                    Dim ctrl1 As Control = rptItemSelection.Controls(rptItemSelection.Controls.Count - 1).Controls(0)
                    ' Edit path: when hdnMode is E (set by EditRow) and the entry row's hidden
                    ' serial matches a rebuilt row, that row is reused and overwritten below, and
                    ' the mode is cleared. Otherwise a new row gets the next serial, unless an
                    ' item with the same name is already listed; for example, with three rows
                    ' present a new item gets serial 4. Single quotes are doubled so that names
                    ' containing them do not break the Select filter.
                    If Not (dt.Select("SLno='" & DirectCast(ctrl1.FindControl("hidFootItemSlno"), HtmlInputHidden).Value.Replace("'", "''") & "'").Count() = 0) And hdnMode.Value = "E" Then
                        hdnMode.Value = ""
                        dr = dt.Select("SLno='" & DirectCast(ctrl1.FindControl("hidFootItemSlno"), HtmlInputHidden).Value.Replace("'", "''") & "'").FirstOrDefault()
                    Else
                        If dt.Select("ItemName='" & DirectCast(ctrl1.FindControl("txtITEMS"), TextBox).Text.Replace("'", "''") & "'").Count() = 0 Then
                            dr = dt.NewRow
                            SLNo = SLNo + 1
                            dr("SlNo") = SLNo
                        Else
                            RunScript("ShowError('Warning','Item already added');")
                            DirectCast(ctrl1.FindControl("txtITEMS"), TextBox).Focus()
                            Exit Sub
                        End If
                    End If
                    ' These assignments either update the reused row in place or fill the new,
                    ' still detached row.
                    dr("ItemCode") = (DirectCast(ctrl1.FindControl("txtITEMhideList"), HtmlInputHidden)).Value
                    dr("ItemName") = DirectCast(ctrl1.FindControl("txtITEMS"), TextBox).Text
                    dr("Qty") = Val(DirectCast(ctrl1.FindControl("txtQTY"), TextBox).Text)
                    SelectedSLNo = dr("SLno")

                    ' Select does not see a detached new row, so a fresh item name finds no match
                    ' and the row is added. An edited row is already in the table and now carries
                    ' the typed name, so it is not added a second time.
                    If dt.Select("ItemName='" & DirectCast(ctrl1.FindControl("txtITEMS"), TextBox).Text.Replace("'", "''") & "'").Count() = 0 Then
                        dt.Rows.Add(dr)
                    End If

                    'Update Footer Table Data
                    dt.AcceptChanges()

                    rptItemSelection.DataSource = dt
                    rptItemSelection.DataBind()
                    ViewState("Added") = "Y"
                    ' After binding, focus returns to the entry row's item box, and a client click
                    ' is triggered on it so the next item can be typed straight away.
                    rptItemSelection.Controls(rptItemSelection.Controls.Count() - 1).Controls(0).FindControl("txtITEMS").Focus()

                    ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), "$('input[id*=txtITEMS]').click();", True)
                    ctrl1 = Nothing
                ' Rebuilds the table from every row except the one whose hidden serial equals the
                ' command argument. The remaining rows are renumbered, so deleting serial 2 of 3
                ' leaves serials 1 and 2.
                Case "DeleteRow"
                    'Existing Items minus deleted Item Add To Table   
                    With rptItemSelection
                        dt.Clear()
                        For i As Integer = 0 To rptItemSelection.Items.Count() - 1
                            If e.CommandArgument <> DirectCast(.Items(i).FindControl("hidSLno"), HtmlInputHidden).Value Then
                                dr = dt.NewRow
                                SLNo = SLNo + 1

                                dr("SLno") = SLNo
                                dr("ItemCode") = DirectCast(.Items(i).FindControl("hidItemCode"), HtmlInputHidden).Value
                                dr("ItemName") = DirectCast(.Items(i).FindControl("hidItemName"), HtmlInputHidden).Value
                                dr("Qty") = Val(DirectCast(.Items(i).FindControl("hidQty"), HtmlInputHidden).Value)

                                dt.Rows.Add(dr)
                            End If
                        Next
                    End With

                    'Update Footer Table Data
                    dt.AcceptChanges()
                    rptItemSelection.DataSource = dt
                    rptItemSelection.DataBind()

                ' Marks edit mode and copies the chosen row's name, code, quantity and serial into
                ' the entry row. The item stays in the list until the next AddRow, which finds it
                ' by that serial and overwrites it. The table is cleared and not refilled here, so
                ' the name check before copying finds no match.
                Case "EditRow"
                    hdnMode.Value = "E"

                    With rptItemSelection
                        dt.Clear()

                        For i As Integer = 0 To rptItemSelection.Items.Count() - 1
                            If e.CommandArgument = DirectCast(.Items(i).FindControl("hidSLno"), HtmlInputHidden).Value Then

                                ' leave item to textbox
                                Dim ctrl1 As Control = rptItemSelection.Controls(rptItemSelection.Controls.Count - 1).Controls(0)

                                If dt.Select("ItemName='" & DirectCast(ctrl1.FindControl("txtITEMS"), TextBox).Text.Replace("'", "''") & "'").Count() = 0 Then
                                    DirectCast(ctrl1.FindControl("txtITEMactiveList"), HtmlInputHidden).Value = DirectCast(rptItemSelection.Items(i).FindControl("hidItemName"), HtmlInputHidden).Value
                                    DirectCast(ctrl1.FindControl("txtITEMS"), TextBox).Text = DirectCast(rptItemSelection.Items(i).FindControl("hidItemName"), HtmlInputHidden).Value
                                    DirectCast(ctrl1.FindControl("txtITEMhideList"), HtmlInputHidden).Value = DirectCast(rptItemSelection.Items(i).FindControl("hidItemCode"), HtmlInputHidden).Value
                                    DirectCast(ctrl1.FindControl("txtQTY"), TextBox).Text = DirectCast(rptItemSelection.Items(i).FindControl("hidQty"), HtmlInputHidden).Value
                                    DirectCast(ctrl1.FindControl("hidFootItemSlno"), HtmlInputHidden).Value = DirectCast(rptItemSelection.Items(i).FindControl("hidSLno"), HtmlInputHidden).Value

                                End If
                                ctrl1 = Nothing
                            End If


                        Next
                    End With

                    ' Sends the disable scripts again after the entry row is filled, if the header
                    ' had been disabled before this postback.
                    If isHeaderEnabledNow Then
                        setBaseControlsDisabled()
                    End If
                    ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), "$('#rptItemSelection_txtITEMS').focus();$('#rptItemSelection_txtITEMS').click();", True)

            End Select

        Catch ex As Exception
            Response.Redirect("ErrorForm.aspx?ViewString=" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Disables the four header inputs (machine, date, time slot, processed by) in the browser and
    ''' records this in ViewState so the state survives postbacks. setBaseControlsEnabled reverses
    ''' both the scripts and the flag.
    ''' </summary>
    Public Sub setBaseControlsDisabled()
        Try
            RunScript("$('#txtStrlznMchn').attr('disabled', 'disabled');")
            RunScript("$('#txtDate').attr('disabled', 'disabled');")
            RunScript("$('#txtTimeSlot').attr('disabled', 'disabled');")
            RunScript("$('#txtProcessedBy').attr('disabled', 'disabled');")
            ViewState("statusBaseControl") = "disabled"
        Catch ex As Exception
            Dim objGen As GenFunction = New GenFunction()
            objGen.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    Public Sub setBaseControlsEnabled()
        Try
            RunScript("$('#txtStrlznMchn').removeAttr('disabled');")
            RunScript("$('#txtDate').removeAttr('disabled');")
            RunScript("$('#txtTimeSlot').removeAttr('disabled');")
            RunScript("$('#txtProcessedBy').removeAttr('disabled');")
            ViewState("statusBaseControl") = ""

        Catch ex As Exception
            Dim objGen As GenFunction = New GenFunction()
            objGen.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Registers a script to run on the client. ScriptManager ignores a second registration with
    ''' the same type and key, so the key is a timestamp plus a random number to give each call in
    ''' one request its own key. With addScriptTag, the script is wrapped in a jQuery document-ready
    ''' handler so it runs after the page elements exist.
    ''' </summary>
    Private Sub RunScript(ByVal [Script] As String, Optional ByVal addScriptTag As Boolean = False)
        If addScriptTag Then
            [Script] = "$(document).ready(function() {   " & [Script] & "});"
        End If
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), [Script], True)
    End Sub


    ''' <summary>
    ''' Blanks the header inputs and then reinitializes the entry form. The cancel button that calls
    ''' this is hidden on first load.
    ''' </summary>
    Public Sub clear()
        txtStrlznMchn.Value = ""
        txtDate.Value = ""
        txtTimeSlot.Value = ""
        txtProcessedBy.Value = ""
        initializeDatas()
    End Sub

    Protected Sub cmdCancel_Click(sender As Object, e As System.EventArgs) Handles cmdCancel.Click
        clear()
    End Sub

    Protected Sub cmdClose_Click(sender As System.Object, e As System.EventArgs) Handles cmdClose.Click
        RunScript("$('#DivRightCloseButton').click();")
    End Sub

    ''' <summary>
    ''' Validates and saves the process-end details, in this order. The batch number and expiry date
    ''' must be present, and a changed batch number must not already exist. The expiry must parse as
    ''' dd/MM/yyyy and must not fall before today plus the grace period. The real end time, if
    ''' given, must parse. On success, the reading inputs are cleared, the parent window reloads its
    ''' view and the panel closes.
    ''' </summary>
    Protected Sub cmdSave_Click(sender As Object, e As System.EventArgs) Handles cmdSave.Click
        Dim objGen As New GenFunction
        Dim objCssd As New CssdBLL
        Dim isOk As Boolean = False
        Dim dtExpire As DateTime
        Dim gracePeriodDate As DateTime
        Try

            Try
                If txtBatchNo.Value = "" Then
                    RunScript("ShowError('Warning','Batch No. cannot be blank');")
                    txtBatchNo.Focus()
                    Exit Sub
                End If

                If txtExpiryDate.Value = "" Then
                    RunScript("ShowError('Warning','Expiry date cannot be blank');")
                    txtExpiryDate.Focus()
                    Exit Sub
                End If
                Dim batchno As New HtmlInputText
                ' The duplicate check runs only when the batch number differs from the one loaded
                ' with the record, so re-saving an unchanged batch is allowed. Single quotes are
                ' stripped from a changed value before both the check and the save; an unchanged
                ' value is saved as entered.
                If Trim(txtBatchNo.Value) <> Trim(hdnbatchno.Value) Then
                    batchno.Value = txtBatchNo.Value
                    batchno.Value = batchno.Value.Replace("'", "")
                    Dim count As Integer = New CssdBLL().ConfirmSterilizeBatchDuplication(Trim(batchno.Value))
                    If count > 0 Then
                        objGen.RunScript(Me, "ShowError('Warning','Batch duplication')", False)
                        txtBatchNo.Focus()
                        Exit Sub
                    End If
                Else
                    batchno.Value = txtBatchNo.Value
                End If
                ' With a grace period of 0 (set on first load), an expiry of yesterday is rejected
                ' and one of today is accepted. A grace of 2 would require the day after tomorrow
                ' or later. Val of a blank grace period gives 0.
                gracePeriodDate = Now.Date.AddDays(Val(Trim(hdnGracePeriod.Value)))
                If txtExpiryDate.Value <> "" Then
                    If Not objGen.ConvertToDate(txtExpiryDate.Value, dtExpire, "dd/MM/yyyy") Then
                        Throw New Exception("Invalid Transaction Date")
                    End If
                End If

                If dtExpire < gracePeriodDate Then
                    objGen.RunScript(Me, "ShowError('Warning','Invalid expiry date')", False)
                    txtExpiryDate.Focus()
                    Exit Sub
                End If

                ' Pressure stays as text, since its loaded default has the form "0 / 0". The other
                ' readings go through Val, so blank or non-numeric text becomes 0.
                Dim pressure As String = txtStPressure.Value
                Dim PreVacuum As Double = Val(txtPreVaccum.Value)
                Dim LVaccum As Double = Val(txtLastVaccum.Value)
                Dim Steriltemp As Double = Val(txtStTemp.Value)
                Dim exhaust As Double = Val(txtExuast.Value)
                Dim STIME As Double = Val(txtStTime.Value)
                Dim Humidity As Double = Val(txthumidity.Value)
                Dim listCssdSterilizedKits As List(Of CSSDSterilizedKits) = New List(Of CSSDSterilizedKits)

                ' The kit list sent with the save pairs each row's hidden item code with its
                ' hidden batch value.
                With rptItemSelection
                    For i As Integer = 0 To rptItemSelection.Items.Count() - 1
                        Dim SterilizedKits As CSSDSterilizedKits = New CSSDSterilizedKits
                        SterilizedKits.Item = DirectCast(.Items(i).FindControl("hidItemCode"), HtmlInputHidden).Value
                        SterilizedKits.Batch = DirectCast(.Items(i).FindControl("hidBatch"), HtmlInputHidden).Value
                        listCssdSterilizedKits.Add(SterilizedKits)
                    Next
                End With

                ' A blank real end time is passed as Nothing, which for a DateTime is its default
                ' value, DateTime.MinValue.
                Dim endt As DateTime = Nothing
                If txtrealEndTime.Value <> "" Then
                    If Not objGen.ConvertToDate(txtrealEndTime.Value.Trim(), endt, "dd/MM/yyyy hh:mm tt") Then
                        Throw New Exception("Invalid real end time")
                    End If
                Else
                    endt = Nothing
                End If
                ' The save button is disabled on the client while saving. The Finally block
                ' re-enables it on every exit path, including validation failures and exceptions.
                RunScript("$('#cmdSave').attr('disabled', 'disabled');")
                ' The document number is the numeric value of the zero-padded display, so "00042"
                ' becomes 42. The appointment number is also taken with Val, so an empty one
                ' becomes 0.
                isOk = objCssd.UpdateBatchNoExpiry(Val(txtDocNo.Value), batchno.Value.Trim, dtExpire, Val(hdnAppointmentNo.Value.Trim), endt, pressure, PreVacuum, LVaccum, exhaust, Steriltemp, STIME, Humidity, listCssdSterilizedKits)
                If isOk Then

                    RunScript("ShowSuccess();")

                    txtBatchNo.Value = ""
                    txtExpiryDate.Value = ""

                    txtStPressure.Value = ""
                    txtStTemp.Value = ""
                    txtPreVaccum.Value = ""
                    txtLastVaccum.Value = ""
                    txtExuast.Value = ""
                    txtStTime.Value = ""
                    txthumidity.Value = ""
                    RunScript("$('#cmdSave').removeAttr('disabled');")
                    RunScript("window.parent.LoadView();")
                    RunScript("$('#DivRightCloseButton').click();")
                Else
                    RunScript("ShowError('Warning','Sorry, Unable to save...Something went wrong ');")
                    RunScript("$('#cmdSave').removeAttr('disabled');")
                End If
            Catch exError As Exception
                ' Exceptions such as an unparsable date are shown to the user, with the message
                ' encoded as a JavaScript string, and are also logged.
                RunScript("ShowError('Warning','" & HttpUtility.JavaScriptStringEncode(exError.Message) & "');")
                objGen.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + exError.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, exError, "", "")
            End Try
        Finally
            RunScript("$('#cmdSave').removeAttr('disabled');")
        End Try

    End Sub

    ''' <summary>
    ''' Checks the four header inputs and reports each blank one, not just the first; focus ends on
    ''' the last blank field checked. It returns True when any field is blank, so callers treat True
    ''' as failure. If an exception is logged, the function falls off its end and returns False.
    ''' </summary>
    Function ValidateProcessStart() As Boolean
        Try
            Dim isfoundError As Boolean = False

            If txtStrlznMchn.Value = "" Then
                RunScript("ShowError('Warning','Machine name cannot be blank');")
                txtStrlznMchn.Focus()
                isfoundError = True
            End If

            If txtDate.Value = "" Then
                RunScript("ShowError('Warning','Schedule Date cannot be blank');")
                txtDate.Focus()
                isfoundError = True
            End If

            If txtTimeSlot.Value = "" Then
                RunScript("ShowError('Warning','Time slot cannot be blank');")
                txtTimeSlot.Focus()
                isfoundError = True
            End If

            If txtProcessedBy.Value = "" Then
                RunScript("ShowError('Warning','Processed By cannot be blank');")
                txtProcessedBy.Focus()
                isfoundError = True
            End If

            Return isfoundError

        Catch ex As Exception
            Dim objGen As GenFunction = New GenFunction()
            objGen.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try

    End Function

    ''' <summary>
    ''' Returns from the search panel to the data-entry panel without reloading any data.
    ''' </summary>
    Protected Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        DataEntryVisible()
    End Sub

    Protected Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        Try
            fillGrid(5)
        Catch ex As Exception
            Dim objGen As GenFunction = New GenFunction()
            objGen.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    Protected Sub grdList_PageIndexChanging(sender As Object, e As System.Web.UI.WebControls.GridViewPageEventArgs) Handles grdList.PageIndexChanging
        Try
            ' The new page index must be set before rebinding, because fillGrid queries again with
            ' the same filters.
            grdList.PageIndex = e.NewPageIndex
            fillGrid(5)
        Catch ex As Exception
            Dim objGen As GenFunction = New GenFunction()
            objGen.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Queries process records for the search grid from the search inputs, always for the
    ''' ProcessEnd stage and the status chosen in the dropdown. Numeric filters go through Val, so
    ''' blank ones become 0. A blank date leaves fromDate at its default value. When nothing
    ''' matches, the grid is bound to Nothing so old rows disappear, and a warning is shown.
    ''' </summary>
    Public Sub fillGrid(Optional numLength As Integer = 5)
        Try
            Dim objSt As New Cylaza.Sysatro.CAS.Domain.CssdBLL
            Dim dtFilterCodition As DataTable = New DataTable
            Dim objGen As GenFunction = New GenFunction
            Dim strFilterFrom As String = ""
            Dim strFilterTo As String = ""
            Dim fromDate As DateTime
            If txtDateSearch.Value <> "" Then
                ' The date must be in dd/MM/yyyy form; a failed parse is raised here and shown as
                ' a warning by the catch below.
                If Not objGen.ConvertToDate(txtDateSearch.Value, fromDate, "dd/MM/yyyy") Then
                    Throw New Exception("Invalid Transaction Date")
                End If
                If txtTimeSlotSearch.Value <> "" Then
                    Dim s As String = String.Format("{0} {1}", txtDateSearch.Value, txtTimeSlotSearch.Value)
                    Dim slotStart As DateTime = Convert.ToDateTime(s, System.Globalization.CultureInfo.CreateSpecificCulture("en-GB").DateTimeFormat)
                    Dim slotEnd As DateTime = slotStart.AddMinutes(Val(hidTxtDuration.Value))

                    Dim difference As TimeSpan = slotEnd - slotStart
                    Dim totalMinutes As Integer = difference.TotalMinutes
                End If
            End If

            dtFilterCodition = objSt.GetSearchGrid(Val(txtDocNoSearch.Value), txtStrlznMchnSearch.Value.Trim(), fromDate, txtTimeSlotSearch.Value, Val(txtDurationSearch.Value), txtProcessedBySearch.Value, "ProcessEnd", DRPserachDataViewStatus.SelectedValue)
            If dtFilterCodition.Rows.Count > 0 Then
                grdList.DataSource = dtFilterCodition
                grdList.DataBind()

            Else
                grdList.DataSource = Nothing
                grdList.DataBind()
                RunScript("ShowError('Warning','No data exists');")
            End If
        Catch ex As Exception
            RunScript("ShowError('Warning','" & HttpUtility.JavaScriptStringEncode(ex.Message) & "');")
            Dim objGen As GenFunction = New GenFunction()
            objGen.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' EditItem loads the chosen process into the entry panel, then overwrites the batch number and
    ''' expiry with the values shown in the clicked row. It also takes the appointment number from
    ''' the row's hidden field, so the save goes to that appointment. DeleteItem only asks for
    ''' confirmation on the client; this handler deletes nothing.
    ''' </summary>
    Protected Sub grdList_RowCommand(sender As Object, e As System.Web.UI.WebControls.GridViewCommandEventArgs) Handles grdList.RowCommand
        Try
            If e.CommandName = "EditItem" Then
                ListGridViewforSearch(e.CommandArgument)
                Dim gvr As GridViewRow = CType(CType(e.CommandSource, ImageButton).NamingContainer, GridViewRow)
                Dim index As Integer = gvr.RowIndex
                ' This is stored in Session under the same name the ViewState flag uses, but the
                ' two are separate stores.
                Session.Add("statusBaseControl", "disabled")
                ' The last two cells hold the batch number and the expiry date. GridView renders
                ' an empty cell as "&nbsp;", which is stripped before testing for a value.
                If gvr.Cells(gvr.Cells.Count() - 2).Text.Replace("&nbsp;", "").Trim <> "" Then
                    txtBatchNo.Value = gvr.Cells(gvr.Cells.Count() - 2).Text.Trim
                Else
                    txtBatchNo.Value = ""
                End If

                If gvr.Cells(gvr.Cells.Count() - 1).Text.Replace("&nbsp;", "").Trim <> "" Then
                    txtExpiryDate.Value = gvr.Cells(gvr.Cells.Count() - 1).Text.Trim
                Else
                    txtExpiryDate.Value = ""
                End If

                hdnAppointmentNo.Value = DirectCast(gvr.FindControl("hdnAppointID"), HtmlInputHidden).Value
                txtBatchNo.Focus()
            ElseIf e.CommandName = "DeleteItem" Then
                Dim cmsg As String
                ' The document number is HTML-encoded for the dialog's markup, and the whole
                ' message is then encoded as a JavaScript string literal.
                cmsg = "Doc No. - <b>" + HttpUtility.HtmlEncode(e.CommandArgument.ToString) + "</b> will be deleted. Are you sure want to continue?<br/><br/>"
                RunScript("Confirmation('" & HttpUtility.JavaScriptStringEncode(cmsg) & "');")
            End If

        Catch ex As Exception
            Dim objGen As GenFunction = New GenFunction()
            objGen.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Loads one process by document number into the entry panel. Header fields come from the
    ''' CSSDprocessStartHDR result and item rows from CSSDprocessStartDTL, both through
    ''' GetHeaderSearchResult. Only the first header row is used. A number whose Val is 0 or less,
    ''' or a header result with no rows, leaves the inputs unchanged, yet the entry panel is still
    ''' shown.
    ''' </summary>
    Public Sub ListGridViewforSearch(ByVal DocNumSearch As String)
        Try


            Dim objcssd As New CssdBLL
            Dim dtHdrSearch As New DataTable
            Dim dtDtlSearch As New DataTable
            If Val(DocNumSearch) > 0 Then
                Dim objGen As GenFunction = New GenFunction()
                objGen.RunScript(Me, "Drawpicker();", True)

                dtHdrSearch = objcssd.GetHeaderSearchResult(Val(DocNumSearch), "CSSDprocessStartHDR")
                dtDtlSearch = objcssd.GetHeaderSearchResult(Val(DocNumSearch), "CSSDprocessStartDTL")

                If dtHdrSearch.Rows.Count > 0 Then
                    txtStrlznMchn.Value = dtHdrSearch.Rows(0)("Machine")
                    txtStrlznMchnActiveList.Value = dtHdrSearch.Rows(0)("Machine")
                    txtStrlznMchnHideList.Value = dtHdrSearch.Rows(0)("Mcode")
                    txtDate.Value = Format(dtHdrSearch.Rows(0)("ScheduledDate"), "dd/MM/yyyy")
                    txtTimeSlot.Value = dtHdrSearch.Rows(0)("TimeSlot")
                    hidTxtDuration.Value = dtHdrSearch.Rows(0)("Duration")
                    hidstartDate.Value = Format(dtHdrSearch.Rows(0)("ScheduledDate"), "dd/MM/yyyy")
                    hidstarttime.Value = Format(dtHdrSearch.Rows(0)("ScheduledDate"), "HH:mm tt")
                    txtProcessedBy.Value = dtHdrSearch.Rows(0)("ProcessedBy")
                    txtProcessedByActiveList.Value = dtHdrSearch.Rows(0)("ProcessedBy")
                    txtProcessedByHideList.Value = dtHdrSearch.Rows(0)("PBYcode")

                    ' Pads the serial to five digits: serial 42 gives "000000000" & "42", whose
                    ' last five characters are "00042".
                    txtDocNo.Value = Microsoft.VisualBasic.Right("000000000" + dtHdrSearch.Rows(0)("Serial").ToString, 5)

                    ' hdnbatchno keeps the stored batch number so that cmdSave_Click can skip the
                    ' duplicate check when the batch is unchanged.
                    If Not IsDBNull(dtHdrSearch.Rows(0)("STC_BATCHNO")) Then

                        txtBatchNo.Value = Trim(dtHdrSearch.Rows(0)("STC_BATCHNO"))
                        hdnbatchno.Value = Trim(dtHdrSearch.Rows(0)("STC_BATCHNO"))
                    Else
                        txtBatchNo.Value = ""
                        hdnbatchno.Value = ""
                    End If
                    If Not IsDBNull(dtHdrSearch.Rows(0)("STD_EXPIRYDATE")) Then

                        txtExpiryDate.Value = Trim(dtHdrSearch.Rows(0)("STD_EXPIRYDATE"))
                        hdnexpdate.Value = Trim(dtHdrSearch.Rows(0)("STD_EXPIRYDATE"))
                    Else
                        txtExpiryDate.Value = ""
                        hdnexpdate.Value = ""
                    End If

                    ' The expected end is the scheduled start plus the duration in minutes, so
                    ' 10:00 with a duration of 45 gives 10:45. It fills the real end time only
                    ' when none is stored.
                    Dim Endtime As DateTime = dtHdrSearch.Rows(0)("ScheduledDate").AddMinutes(Val(hidTxtDuration.Value))
                    Dim realendtime As DateTime
                    If IsDBNull(dtHdrSearch.Rows(0)("STD_REALENDTIME")) = False Then
                        realendtime = dtHdrSearch.Rows(0)("STD_REALENDTIME")
                        txtrealEndTime.Value = Format(dtHdrSearch.Rows(0)("STD_REALENDTIME"), "dd/MM/yyyy hh:mm tt")
                        hidEndDate.Value = objGen.GetDateString(realendtime, "dd/MM/yyyy")
                        hidEndtime.Value = objGen.GetDateString(realendtime, "HH:mm tt")
                    Else
                        txtrealEndTime.Value = Format(Endtime, "dd/MM/yyyy hh:mm tt")
                        hidEndDate.Value = objGen.GetDateString(Endtime, "dd/MM/yyyy")
                        hidEndtime.Value = objGen.GetDateString(Endtime, "HH:mm tt")
                    End If

                    If IsDBNull(dtHdrSearch.Rows(0)("STN_PREVACCUM")) = False Then

                        ' A reading is shown without decimals when the last two characters of its
                        ' text evaluate to zero; for example, a value written as "12.00" appears
                        ' as 12. Other values are shown as stored, and DBNull gives a blank field.
                        ' The same rule is applied below to the last vacuum, humidity, exhaust,
                        ' temperature and time readings.
                        If Microsoft.VisualBasic.Right(dtHdrSearch.Rows(0)("STN_PREVACCUM"), 2) = 0 Then
                            txtPreVaccum.Value = Math.Round(dtHdrSearch.Rows(0)("STN_PREVACCUM"))
                        Else
                            txtPreVaccum.Value = dtHdrSearch.Rows(0)("STN_PREVACCUM")
                        End If

                    Else
                        txtPreVaccum.Value = ""
                    End If

                    If IsDBNull(dtHdrSearch.Rows(0)("STN_LASTVACCUM")) = False Then

                        If Microsoft.VisualBasic.Right(dtHdrSearch.Rows(0)("STN_LASTVACCUM"), 2) = 0 Then
                            txtLastVaccum.Value = Math.Round(dtHdrSearch.Rows(0)("STN_LASTVACCUM"))
                        Else
                            txtLastVaccum.Value = dtHdrSearch.Rows(0)("STN_LASTVACCUM")
                        End If

                    Else
                        txtLastVaccum.Value = ""
                    End If

                    If IsDBNull(dtHdrSearch.Rows(0)("CSN_HUMIDITY")) = False Then

                        If Microsoft.VisualBasic.Right(dtHdrSearch.Rows(0)("CSN_HUMIDITY"), 2) = 0 Then
                            txthumidity.Value = Math.Round(dtHdrSearch.Rows(0)("CSN_HUMIDITY"))
                        Else
                            txthumidity.Value = dtHdrSearch.Rows(0)("CSN_HUMIDITY")
                        End If

                    Else
                        txthumidity.Value = ""
                    End If

                    If IsDBNull(dtHdrSearch.Rows(0)("STN_EXUAST")) = False Then

                        If Microsoft.VisualBasic.Right(dtHdrSearch.Rows(0)("STN_EXUAST"), 2) = 0 Then
                            txtExuast.Value = Math.Round(dtHdrSearch.Rows(0)("STN_EXUAST"))
                        Else
                            txtExuast.Value = dtHdrSearch.Rows(0)("STN_EXUAST")
                        End If

                    Else
                        txtExuast.Value = ""
                    End If
                    'for sterilpresure
                    If Not IsDBNull(dtHdrSearch.Rows(0)("STC_STERILPRESSURE")) Then
                        txtStPressure.Value = dtHdrSearch.Rows(0)("STC_STERILPRESSURE")
                    Else
                        ' Without a stored pressure the field shows "0 / 0", which cmdSave_Click
                        ' saves back as text.
                        txtStPressure.Value = "0 / 0"
                    End If
                    If Not IsDBNull(dtHdrSearch.Rows(0)("STN_STERILTEMP")) Then

                        If Microsoft.VisualBasic.Right(dtHdrSearch.Rows(0)("STN_STERILTEMP"), 2) = 0 Then
                            txtStTemp.Value = Math.Round(dtHdrSearch.Rows(0)("STN_STERILTEMP"))
                        Else
                            txtStTemp.Value = dtHdrSearch.Rows(0)("STN_STERILTEMP")
                        End If

                    Else
                        txtStTemp.Value = ""
                    End If

                    If Not IsDBNull(dtHdrSearch.Rows(0)("STN_STERILTIME")) Then

                        If Microsoft.VisualBasic.Right(dtHdrSearch.Rows(0)("STN_STERILTIME"), 2) = 0 Then
                            txtStTime.Value = Math.Round(dtHdrSearch.Rows(0)("STN_STERILTIME"))
                        Else
                            txtStTime.Value = dtHdrSearch.Rows(0)("STN_STERILTIME")
                        End If

                    Else
                        txtStTime.Value = ""
                    End If

                    ' A loaded process has its header inputs locked, so only the end details can
                    ' be changed.
                    setBaseControlsDisabled()

                End If
            End If
            ' Item rows are rebound only when details exist; otherwise the repeater keeps its
            ' previous rows.
            If dtDtlSearch.Rows.Count > 0 Then
                rptItemSelection.DataSource = dtDtlSearch
                rptItemSelection.DataBind()
            End If
            DataEntryVisible()
        Catch ex As Exception
            Dim objGen As GenFunction = New GenFunction()
            objGen.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Switches to the search panel, fills the grid with whatever search filters are currently
    ''' entered, and then focuses the machine search box.
    ''' </summary>
    Public Sub searchActivation()
        Try
            SearchVisible()
            fillGrid(5)

            txtStrlznMchnSearch.Focus()
        Catch ex As Exception
            Dim objGen As GenFunction = New GenFunction()
            objGen.AddToLogFile("Method : " + System.Reflection.MethodBase.GetCurrentMethod().Name + " , Exception: " + ex.Message + " Exception Path : " + HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub


    Protected Sub cmdSearch_Click(sender As Object, e As System.EventArgs) Handles cmdSearch.Click
        searchActivation()
    End Sub

    Protected Sub cmdLabelPrinting_Click(sender As Object, e As System.EventArgs) Handles cmdLabelPrinting.Click
        ' Only shows an informational message; the button is hidden on first load.
        RunScript("ShowError('Info','Label Printing - Under Construction');")
    End Sub

    ''' <summary>
    ''' Used by Page_Load for appointment links. The Long serial is converted to the string document
    ''' number that ListGridViewforSearch expects, and the disabled flag is put in Session, as the
    ''' grid's EditItem does.
    ''' </summary>
    Public Sub LoadSelectedProcess(ByVal processNo As Long)
        ListGridViewforSearch(processNo)
        Session.Add("statusBaseControl", "disabled")
        txtBatchNo.Focus()
    End Sub

End Class
