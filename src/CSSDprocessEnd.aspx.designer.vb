Partial Public Class CSSD_CSSDprocessEnd

    '''<summary>
    '''ScriptManager1 control.
    '''</summary>
    Protected WithEvents ScriptManager1 As Global.System.Web.UI.ScriptManager

    '''<summary>
    '''txtStrlznMchn control.
    '''</summary>
    Protected WithEvents txtStrlznMchn As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txtStrlznMchnActiveList control.
    '''</summary>
    Protected WithEvents txtStrlznMchnActiveList As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''txtStrlznMchnHideList control.
    '''</summary>
    Protected WithEvents txtStrlznMchnHideList As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''txtDate control.
    '''</summary>
    Protected WithEvents txtDate As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txtTimeSlot control.
    '''</summary>
    Protected WithEvents txtTimeSlot As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''hidTxtDuration control.
    '''</summary>
    Protected WithEvents hidTxtDuration As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidstarttime control.
    '''</summary>
    Protected WithEvents hidstarttime As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidstartDate control.
    '''</summary>
    Protected WithEvents hidstartDate As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidEndtime control.
    '''</summary>
    Protected WithEvents hidEndtime As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidEndDate control.
    '''</summary>
    Protected WithEvents hidEndDate As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''txtProcessedBy control.
    '''</summary>
    Protected WithEvents txtProcessedBy As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txtProcessedByActiveList control.
    '''</summary>
    Protected WithEvents txtProcessedByActiveList As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''txtProcessedByHideList control.
    '''</summary>
    Protected WithEvents txtProcessedByHideList As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''txtDocNo control.
    '''</summary>
    Protected WithEvents txtDocNo As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''DataEntryRow_1 control.
    '''</summary>
    Protected WithEvents DataEntryRow_1 As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''txtPreVaccum control.
    '''</summary>
    Protected WithEvents txtPreVaccum As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''hdnPreVaccum control.
    '''</summary>
    Protected WithEvents hdnPreVaccum As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''txtStTemp control.
    '''</summary>
    Protected WithEvents txtStTemp As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''hdnStTemp control.
    '''</summary>
    Protected WithEvents hdnStTemp As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''txtStPressure control.
    '''</summary>
    Protected WithEvents txtStPressure As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txtExuast control.
    '''</summary>
    Protected WithEvents txtExuast As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''hdnExuast control.
    '''</summary>
    Protected WithEvents hdnExuast As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''txtLastVaccum control.
    '''</summary>
    Protected WithEvents txtLastVaccum As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txthumidity control.
    '''</summary>
    Protected WithEvents txthumidity As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''DataEntryRow_3 control.
    '''</summary>
    Protected WithEvents DataEntryRow_3 As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''txtBatchNo control.
    '''</summary>
    Protected WithEvents txtBatchNo As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''hdnbatchno control.
    '''</summary>
    Protected WithEvents hdnbatchno As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''txtStTime control.
    '''</summary>
    Protected WithEvents txtStTime As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txtExpiryDate control.
    '''</summary>
    Protected WithEvents txtExpiryDate As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''hdnexpdate control.
    '''</summary>
    Protected WithEvents hdnexpdate As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''txtrealEndTime control.
    '''</summary>
    Protected WithEvents txtrealEndTime As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''DataEntryRow_2 control.
    '''</summary>
    Protected WithEvents DataEntryRow_2 As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''txtStrlznMchnSearch control.
    '''</summary>
    Protected WithEvents txtStrlznMchnSearch As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txtStrlznMchnActiveListSearch control.
    '''</summary>
    Protected WithEvents txtStrlznMchnActiveListSearch As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''txtStrlznMchnHideListSearch control.
    '''</summary>
    Protected WithEvents txtStrlznMchnHideListSearch As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''txtDateSearch control.
    '''</summary>
    Protected WithEvents txtDateSearch As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txtTimeSlotSearch control.
    '''</summary>
    Protected WithEvents txtTimeSlotSearch As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''hidTxtDurationSearch control.
    '''</summary>
    Protected WithEvents hidTxtDurationSearch As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''txtDurationSearch control.
    '''</summary>
    Protected WithEvents txtDurationSearch As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txtProcessedBySearch control.
    '''</summary>
    Protected WithEvents txtProcessedBySearch As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''txtProcessedByActiveListSearch control.
    '''</summary>
    Protected WithEvents txtProcessedByActiveListSearch As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''txtProcessedByHideListSearch control.
    '''</summary>
    Protected WithEvents txtProcessedByHideListSearch As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''txtDocNoSearch control.
    '''</summary>
    Protected WithEvents txtDocNoSearch As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''DRPserachDataViewStatus control.
    '''</summary>
    Protected WithEvents DRPserachDataViewStatus As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''btnSearch control.
    '''</summary>
    Protected WithEvents btnSearch As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''btnClose control.
    '''</summary>
    Protected WithEvents btnClose As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''TxtInit control.
    '''</summary>
    Protected WithEvents TxtInit As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''grdList control.
    '''</summary>
    Protected WithEvents grdList As Global.System.Web.UI.WebControls.GridView

    '''<summary>
    '''SearchROW control.
    '''</summary>
    Protected WithEvents SearchROW As Global.System.Web.UI.HtmlControls.HtmlTableRow

    '''<summary>
    '''hdnMode control.
    '''</summary>
    Protected WithEvents hdnMode As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''rptItemSelection control.
    '''</summary>
    Protected WithEvents rptItemSelection As Global.System.Web.UI.WebControls.Repeater

    '''<summary>
    '''updPanel1 control.
    '''</summary>
    Protected WithEvents updPanel1 As Global.System.Web.UI.UpdatePanel

    '''<summary>
    '''divRepeater control.
    '''</summary>
    Protected WithEvents divRepeater As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''cmdSave control.
    '''</summary>
    Protected WithEvents cmdSave As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''cmdCancel control.
    '''</summary>
    Protected WithEvents cmdCancel As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''cmdLabelPrinting control.
    '''</summary>
    Protected WithEvents cmdLabelPrinting As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''cmdSearch control.
    '''</summary>
    Protected WithEvents cmdSearch As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''cmdClose control.
    '''</summary>
    Protected WithEvents cmdClose As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''hdnAppointmentNo control.
    '''</summary>
    Protected WithEvents hdnAppointmentNo As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''divFooterTools control.
    '''</summary>
    Protected WithEvents divFooterTools As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''hdnGracePeriod control.
    '''</summary>
    Protected WithEvents hdnGracePeriod As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''UpdatePanel1 control.
    '''</summary>
    Protected WithEvents UpdatePanel1 As Global.System.Web.UI.UpdatePanel

    '''<summary>
    '''form1 control.
    '''</summary>
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

End Class
