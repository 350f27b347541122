Imports System.Web.Services
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports Cylaza.Sysatro.CAS.Domain
Imports Cylaza.Sysatro.CAS.Core
Imports System.Globalization

''' <summary>
''' Page that looks up an admitted patient, lists their current bed allocations in rptBedList and
''' saves a shift from one checked allocation to the bed held in the hidden fields. Btnpatid_Click
''' loads a patient, btSave_Click saves, and a successful save reloads both the patient header and
''' the bed list.
''' </summary>
Public Class IP_BedShift
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Fills the header divs for patient number sPtNo from the latest admission row, then reads bed
    ''' info by the IP number it found. The IP number written to Div_IP_Number is read later by
    ''' LoadBedDetails and SaveBedShift, so this method must run before them.
    ''' </summary>
    Private Sub LoadPatientInfo(ByVal sPtNo As String)
        Dim oPatient As New PatientBLL
        Dim oInPatientBLL As New InPatientBLL
        Dim sPatient As String = ""
        Dim sGen As String = ""
        Dim sIpNo As String = ""
        Dim sAdmitDate As String = ""
        Dim sDoctorName As String = ""
        Dim oDtPatient As New DataTable()
        Dim oDtBedInfo As New DataTable()
        Try
            ' The header is cleared first so that nothing from a previous patient stays on screen
            ' when the new number has no admission.
            Div_IP_Number.InnerText = ""
            Div_Patient_Name.InnerHtml = ""
            Div_Admission_Date.InnerText = ""
            Div_Doctor_Name.InnerText = ""
            If sPtNo.Length > 0 Then
                ' Sorting by admitdate descending makes row 0 the most recent admission when the
                ' patient has several IP records.
                oDtPatient = New DataView(oPatient.GetPatientById(sPtNo, "IP", "", "", ""), "", "admitdate desc", DataViewRowState.CurrentRows).ToTable()
                If oDtPatient.Rows.Count > 0 Then
                    Div_Patient_ID.Value = sPtNo
                    ' Dots are stripped from the title before ". " is added back, so "Mr." and
                    ' "Mr" both give "Mr. ". ProperCase then capitalises each word of the title
                    ' and the name.
                    sPatient = StrConv(oDtPatient.Rows(0)("PTC_TITLE").ToString.Replace(".", "") & ". " & oDtPatient.Rows(0)("PTC_PTNAME"), VbStrConv.ProperCase)
                    Div_Admission_Date.InnerText = Convert.ToDateTime(oDtPatient.Rows(0)("ADMITDATE")).ToString("dd/MM/yyyy")
                    sAdmitDate = Div_Admission_Date.InnerText
                    Div_IP_Number.InnerText = oDtPatient.Rows(0)("IP_NO")
                    sIpNo = Div_IP_Number.InnerText

                    sGen = GetGender(oDtPatient.Rows(0)("PTC_SEX"))

                    ' Each age part is appended only when it is above zero. Because GetGender
                    ' never returns an empty string, the first part always follows " / ", e.g. sex
                    ' "F", 2 years, 0 months and 5 days give "Female / 2Y 5D".
                    If oDtPatient.Rows(0)("PTN_YEARAGE") > 0 Then
                        If sGen <> "" Then
                            sGen &= " / "
                        End If
                        sGen &= oDtPatient.Rows(0)("PTN_YEARAGE") & "Y"
                    End If
                    If oDtPatient.Rows(0)("PTN_MONTHAGE") > 0 Then
                        If sGen <> "" Then
                            sGen &= " "
                        End If
                        sGen &= oDtPatient.Rows(0)("PTN_MONTHAGE") & "M"
                    End If
                    If oDtPatient.Rows(0)("PTN_DAYAGE") > 0 Then
                        If sGen <> "" Then
                            sGen &= " "
                        End If
                        sGen &= oDtPatient.Rows(0)("PTN_DAYAGE") & "D"
                    End If

                    ' The gender and age text goes inside a span after the name, separated by
                    ' non-breaking spaces and a comma.
                    Div_Patient_Name.InnerHtml = sPatient & "&nbsp;,&nbsp;  <span>" & sGen & "</span>"
                End If
            End If
            Dim genFunction As New GenFunction
            ' sIpNo stays empty when no admission row was found, and that case leads to the
            ' "Admission not found" message.
            If sIpNo.Length > 0 Then
                ' The bed info replaces the date-only admission date set above with a
                ' date-and-time form. Only row 0 is read, so an empty result throws and ends in
                ' the catch block.
                oDtBedInfo = oInPatientBLL.GetPatientBedInfoById(sIpNo, "")
                sAdmitDate = CStr(oDtBedInfo.Rows(0)("Admission_Date"))
                Div_Admission_Date.InnerText = genFunction.GetDateString(CDate(oDtBedInfo.Rows(0)("Admission_Date")), "dd/MM/yyyy hh:mm:ss tt")

                sDoctorName = CStr(oDtBedInfo.Rows(0)("Doctor_Name"))
                Div_Doctor_Name.InnerText = sDoctorName
                Dim sNursingStn As String = CStr(oDtBedInfo.Rows(0)("Nursing_Station"))
                Dim spatientBedNumber As String = CStr(oDtBedInfo.Rows(0)("Bed_Number"))
                Dim sroomType As String = CStr(oDtBedInfo.Rows(0)("Room_Type"))
                Dim sOccupyBy As String = CStr(oDtBedInfo.Rows(0)("Occupy_By"))

                If (sOccupyBy.Equals("P")) Then
                End If

                Dim sOccupiedDate As String = CStr(oDtBedInfo.Rows(0)("Occupy_DATE"))
                ' The occupied-date box is preset to the current server time in the same format
                ' that SaveBedShift parses, so an untouched field still converts.
                txtOccuppiedDate.Value = DateTime.Now.ToString("dd/MM/yyyy hh:mm:ss tt")
            Else
                ShowMessage("Admission not found", True)
            End If
        Catch ex As Exception
            ' Exceptions are logged with the method name and request URL; nothing is shown to the
            ' user.
            Dim genFunction As New GenFunction
            genFunction.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Binds the repeater to the allocations for the IP number currently in Div_IP_Number, so
    ''' LoadPatientInfo must have filled that div first.
    ''' </summary>
    Private Sub LoadBedDetails()
        Dim oRoom As New InPatientBLL()
        Dim sIpNo As String = ""
        sIpNo = Div_IP_Number.InnerText
        Dim oDtRoom As New DataTable
        Try
            oDtRoom = oRoom.GetBedDetailsOfPatientByIpNo(sIpNo)
            rptBedList.DataSource = oDtRoom
            rptBedList.DataBind()
        Catch ex As Exception
            Dim genFunction As New GenFunction
            genFunction.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Builds jQuery that either empties and hides #divMessage for an empty message, or writes the
    ''' message and shows the box. With bAutoHide the box fades out after 6000 ms.
    ''' </summary>
    Private Sub ShowMessage(ByVal sMessage As String, Optional ByVal bAutoHide As Boolean = True)
        Dim oGenFunction As New GenFunction()
        Dim sScript As String

        If sMessage = "" Then
            sScript = "$('#divMessage').html('').hide();"
        Else
            sScript = "$('#divMessage').html('" & sMessage & "');$('#divMessage').show();"
            If bAutoHide Then
                sScript = sScript & "$('#divMessage').delay(6000).fadeOut('slow');"
            End If
        End If

        oGenFunction.RunScript(Me, sScript, False)
    End Sub

    ''' <summary>
    ''' Copies the chosen target bed from the hidden fields into the display divs and flags empty
    ''' fields. It then checks the occupy date against CheckOccupDate and the current time. Next it
    ''' takes the first checked repeater row as the source allocation and calls
    ''' InPatientBLL.SaveBedShift. btSave is disabled at the start, and the branches below re-enable
    ''' it before returning to the user.
    ''' </summary>
    Private Sub SaveBedShift()
        Dim sMsg As String = ""
        btSave.Enabled = False
        Dim oIpadmitBll As New IPAdmissionBLL
        Dim oPtDto As New BedAllocationDto()
        Dim oInPatientBLL As New InPatientBLL
        Dim oGenfunction As New GenFunction
        Dim sIpNo As String = ""
        Dim sCurrBed As String = ""
        Dim sRoomNo As String = ""
        Dim sAllocBy As String = ""
        Dim sNurStn As String = ""
        Dim sPatientNumber As String = ""
        Dim sRoomCategory As String = ""
        Dim bIsSaved As Boolean = True
        Dim sOccupyDateCheck As String = ""
        Dim maxdate As Date = Nothing
        Dim oDtGetCurrentDate As New DataTable

        ' These three flags come from hidden fields and are passed to the DTO as they are.
        oPtDto.sharedtobedstatus = hidsharetobedstatus.Value
        oPtDto.selectedSZ = hidSR.Value
        oPtDto.IPC_FULLRENT_FIRSTOCCUPPT = hidIPCFULLRENTFIRSTOCCUPPT.Value


        'Bed number
        Div_BedShift_Bed_Number.InnerText = Hid_Bed_Number.Value

        'Nursing Station 
        Div_BedShift_Nursing_Station.InnerText = Hid_Nursing_Station.Value

        'Room Type
        Div_BedShift_Room_Type.Value = Hid_Room_Typedesc.Value

        ' Each empty field appends a text to sMsg and outlines its control in red.
        If Div_Patient_ID.Value = "" Then
            sMsg = sMsg & "Enter a patient number"
            oGenfunction.RunScript(Me, "$('#Div_Patient_ID').css('border',' 1px solid red')", False)
        End If
        If Div_BedShift_Bed_Number.InnerText = "" Then
            sMsg = sMsg & "Select Bed Number"
            oGenfunction.RunScript(Me, "$('#Div_BedShift_Bed_Number').css('border',' 1px solid red')", False)
        End If
        If Div_BedShift_Nursing_Station.InnerText = "" Then
            sMsg = sMsg & "<br/>Select Nursing Station"
            oGenfunction.RunScript(Me, "$('#Div_BedShift_Nursing_Station').css('border',' 1px solid red')", False)
        End If
        If Div_BedShift_Room_Type.Value = "" Then
            sMsg = sMsg & "<br/>Select Room Type"
            oGenfunction.RunScript(Me, "$('#Div_BedShift_Room_Type').css('border',' 1px solid red')", False)
        End If
        If sMsg <> "" Then
            ' Any empty field raises one generic warning here. The specific texts in sMsg are
            ' shown further down, and only once a bed row is checked.
            oGenfunction.RunScript(Me, "ShowError('Warning','Please Select Shift To Bed')", False)
        End If

        sIpNo = ""
        sRoomNo = ""
        sCurrBed = ""
        sNurStn = ""
        sRoomCategory = ""
        sAllocBy = ""
        sPatientNumber = ""
        bIsSaved = True


        sIpNo = Div_IP_Number.InnerText

        sCurrBed = Div_BedShift_Bed_Number.InnerText

        'bug 30868 get the room type code
        sAllocBy = Session("UserCode").ToString()
        ' The code in Hid_Room_Type goes to the DTO's RoomType. The description in
        ' Hid_Room_Typedesc is used only for display.
        sRoomNo = Hid_Room_Type.Value
        sNurStn = Div_BedShift_Nursing_Station.InnerText
        sPatientNumber = Div_Patient_ID.Value

        ' Hid_Bed_Code becomes the DTO's BedNo, the bed being shifted to. The DTO's RoomCategory
        ' comes separately from Hid_Room_Category.
        sRoomCategory = Hid_Bed_Code.Value


        ' Because a property is passed ByRef, VB copies the parsed value back into
        ' oPtDto.OccupyDate after the call returns.
        ConvertToDate(txtOccuppiedDate.Value, oPtDto.OccupyDate, "dd/MM/yyyy hh:mm:ss tt")
        ' CheckOccupDate returns a code. LG, LA, LL and ER each stop the save with their own
        ' warning: grace period, admission date, last occupied date, or a general error. Any other
        ' value lets the save continue.
        sOccupyDateCheck = oInPatientBLL.CheckOccupDate(oPtDto.OccupyDate, Div_IP_Number.InnerText)
        Select Case sOccupyDateCheck
            Case Is = "LG"
                oGenfunction.RunScript(Me, "ShowError('Warning', 'Shift date cannot be less than grace period')", False)
                btSave.Enabled = True
                Exit Sub
            Case Is = "LA"
                oGenfunction.RunScript(Me, "ShowError('Warning', 'Shift date cannot be less than admission date')", False)
                btSave.Enabled = True
                Exit Sub
            Case Is = "LL"
                oGenfunction.RunScript(Me, "ShowError('Warning', 'Shift date cannot be less than last occupied date')", False)
                btSave.Enabled = True
                Exit Sub
            Case Is = "ER"
                oGenfunction.RunScript(Me, "ShowError('Warning', 'Error')", False)
                btSave.Enabled = True
                Exit Sub
            Case Else
        End Select
        '***** OccupyDate should not be greater than current date time validation *****'
        oDtGetCurrentDate = oInPatientBLL.GetCurrentDate()
        ' The current date from GetCurrentDate is parsed with the same format, and a later shift
        ' date is rejected. If no row or a null value comes back, this check is skipped.
        If oDtGetCurrentDate.Rows.Count > 0 Then
            If Not IsDBNull(oDtGetCurrentDate.Rows(0)("CurrentDate")) Then
                ConvertToDate(CStr(oDtGetCurrentDate.Rows(0)("CurrentDate")), maxdate, "dd/MM/yyyy hh:mm:ss tt")
                If oPtDto.OccupyDate > maxdate Then
                    oGenfunction.RunScript(Me, "ShowError('Warning', 'Shift date cannot be greater than current date & time')", False)
                    btSave.Enabled = True
                    Exit Sub
                End If
            End If
        End If
        ' All six values must be non-empty to go on. Otherwise the method only re-enables Save,
        ' because the field warnings were already raised above.
        If Not (sIpNo = "") And Not (sRoomCategory = "") And Not (sAllocBy = "") And Not (sRoomNo = "") And Not (sNurStn = "") And Not (sPatientNumber = "") Then
            Dim incr As Integer = 0
            Dim lblBedNo As Label = New Label
            Dim lblAllocatedFor As Label = New Label
            Dim lblAllocatedDate As Label = New Label
            Dim lblNurStation As Label = New Label
            Dim lblRoomType As Label = New Label
            Dim hidrptsharedbedstatus As HtmlInputHidden = New HtmlInputHidden
            Dim ChkSel As CheckBox = New CheckBox
            ' lst counts the unchecked rows seen before the first checked one and is cleared when
            ' a checked row is found. For example, rows unchecked, unchecked, checked grow lst to
            ' 2, then clear it and exit the loop. Three unchecked rows leave a count of 3 and lead
            ' to the "Please Select a Bed" warning.
            Dim lst As ArrayList = New ArrayList
            Dim allocateddate As String = ""
            For incr = 0 To rptBedList.Items.Count - 1
                ChkSel = CType(rptBedList.Items(incr).FindControl("ChkSel"), CheckBox)
                lblBedNo = CType(rptBedList.Items(incr).FindControl("lblBedNo"), Label)
                lblAllocatedFor = CType(rptBedList.Items(incr).FindControl("lblAllocatedFor"), Label)
                lblAllocatedDate = CType(rptBedList.Items(incr).FindControl("lblAllocatedDate"), Label)
                lblRoomType = CType(rptBedList.Items(incr).FindControl("lblRoomType"), Label)
                lblNurStation = CType(rptBedList.Items(incr).FindControl("lblNurStation"), Label)
                hidrptsharedbedstatus = CType(rptBedList.Items(incr).FindControl("hidrptsharedbedstatus"), HtmlInputHidden)
                ' The shared-from status is overwritten on every row visited. After the loop it
                ' holds the checked row's value, or the last row's value if none is checked.
                hidsharefrombedstatus.Value = hidrptsharedbedstatus.Value
                oPtDto.sharedfrombedstatus = hidsharefrombedstatus.Value
                ' Only the first checked row is used; Exit For skips any later checked rows. The
                ' source bed, allocation type and serial come from the data-currbed, data-occupby
                ' and data-slno attributes on that row's controls.
                If ChkSel.Checked() Then
                    oPtDto.IpNo = sIpNo
                    oPtDto.SharedfromBedNo = lblBedNo.Attributes("data-currbed")
                    oPtDto.BedNo = sRoomCategory
                    oPtDto.AllocationType = lblAllocatedFor.Attributes("data-occupby")
                    oPtDto.UserCode = sAllocBy
                    oPtDto.PtNo = sPatientNumber
                    oPtDto.RoomType = sRoomNo
                    oPtDto.NursingStation = sNurStn
                    oPtDto.Slno = ChkSel.Attributes("data-slno").ToString()
                    oPtDto.MultiHospitalCode = Session("HoCode").ToString.Trim
                    oPtDto.RoomCategory = Hid_Room_Category.Value
                    lst.Clear()
                    Exit For
                Else
                    lst.Add(1)
                End If
            Next
            ' An empty repeater also counts as no selection. Every checkbox is outlined in red and
            ' the room type description is restored for redisplay.
            If lst.Count > 0 OrElse rptBedList.Items.Count = 0 Then
                oGenfunction.RunScript(Me, "ShowError('Warning','Please Select a Bed');", False)
                btSave.Enabled = True
                Div_BedShift_Room_Type.Value = Hid_Room_Typedesc.Value
                For incr = 0 To rptBedList.Items.Count - 1
                    ChkSel = CType(rptBedList.Items(incr).FindControl("ChkSel"), CheckBox)
                    oGenfunction.RunScript(Me, "$('#" & ChkSel.ClientID & "').css('border','1px solid red')", False)
                Next
            Else
                ' Field errors collected earlier are shown only at this point, once a bed was
                ' chosen. No save is attempted while any of them remain.
                If Not sMsg = "" Then
                    ShowMessage(sMsg)
                    Div_Patient_ID.Focus()
                    btSave.Enabled = True
                Else
                    ' Clears the red outlines left by earlier attempts before saving.
                    oGenfunction.RunScript(Me, "$('#Div_BedShift_Bed_Number').removeAttr('style')", False)
                    oGenfunction.RunScript(Me, "$('#Div_BedShift_Nursing_Station').removeAttr('style')", False)
                    oGenfunction.RunScript(Me, "$('#Div_BedShift_Room_Type').removeAttr('style')", False)
                    oGenfunction.RunScript(Me, "$('.mutcheckbox').removeAttr('style')", False)
                    ' PdcSlno and Cmodule are copied, trimmed, only when present in the request. A
                    ' Module value of "IP" sets both the insert and update module names to
                    ' "WEBIP"; other values leave them unset.
                    If Not (Request.Item("PdcSlno")) = Nothing Then
                        oPtDto.Pdc_slno = Request.Item("PdcSlno").Trim()
                    End If
                    If Request.Item("Cmodule") <> Nothing Then
                        oPtDto.pagefrom = Request.Item("Cmodule").Trim()
                    End If
                    If Not IsDBNull(Request("Module")) Then    'to save the modulename
                        If (Request("Module") = "IP") Then
                            oPtDto.INSMODULE = "WEBIP"
                            oPtDto.UPDMODULE = "WEBIP"

                        End If
                    End If
                    ' On success the header and bed list are reloaded so the repeater shows the
                    ' new allocation. The allotment slip dialog opens only when
                    ' RoomAllotSlipIPparam returns "Y" for the hospital code, and it receives the
                    ' serial, IP number and allocation type of the shifted row.
                    bIsSaved = oInPatientBLL.SaveBedShift(oPtDto)
                    If bIsSaved Then
                        ShowMessage("Bed Shifted Successfully", True)
                        LoadPatientInfo(Div_Patient_ID.Value)
                        LoadBedDetails()
                        If oIpadmitBll.RoomAllotSlipIPparam(CStr(Session("HoCode"))) = "Y" Then
                            oGenfunction.RunScript(Me, "ShowDialogRoomAllotSlip('" & oPtDto.Slno & "','" & oPtDto.IpNo & "','" & oPtDto.AllocationType & "')", False)
                        End If
                        btSave.Enabled = True
                    Else
                        btSave.Enabled = True
                        ShowMessage("There is an Error", True)
                    End If
                End If
            End If
        Else
            btSave.Enabled = True
        End If
    End Sub


    ''' <summary>
    ''' Normalises the text before an exact parse: dashes become slashes, and a one-digit day or
    ''' month gets a leading zero. For example, "5-3-2024 09:15:00 AM" becomes "05/03/2024 09:15:00
    ''' AM". Everything after the second slash is kept as it is, so the year and time must already
    ''' match sDateFormat. Fewer than three parts raise an index error, which is logged, and the
    ''' method returns False.
    ''' </summary>
    Public Function ConvertToDate(ByVal sDate As String, ByRef dReturnDate As Date, Optional ByVal sDateFormat As String = "dd/MM/yyyy hh:mm:ss tt") As Boolean
        Try
            Dim sDateParts As String()
            sDate = sDate.Replace("-", "/")
            sDateParts = sDate.Split("/"c)
            If sDateParts(0).Length = 1 Then
                sDate = "0" & sDateParts(0) & "/"
            Else
                sDate = sDateParts(0) & "/"
            End If
            If sDateParts(1).Length = 1 Then
                sDate &= "0" & sDateParts(1) & "/"
            Else
                sDate &= sDateParts(1) & "/"
            End If
            sDate &= sDateParts(2)
            Return Date.TryParseExact(sDate, sDateFormat, CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal, dReturnDate)
        Catch ex As Exception
            Dim genFunction As New GenFunction
            genFunction.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Every request checks the session. Only the first load sets hidSR to "N" and reads
    ''' IPC_FULLRENT_FIRSTOCCUPPT for the hospital code, using "N" when that value is null.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim oGenFunction As New GenFunction()
        Dim oIpadmitBll As New IPAdmissionBLL
        Dim oDtIPParamFlag As New DataTable

        oGenFunction.CheckSession()
        If Not IsPostBack Then
            hidSR.Value = "N"
            oDtIPParamFlag = oIpadmitBll.GetIPParamVariable(CStr(Session("HoCode")))
            If oDtIPParamFlag.Rows.Count > 0 Then
                hidIPCFULLRENTFIRSTOCCUPPT.Value = CStr(IIf(IsDBNull(oDtIPParamFlag.Rows(0)("IPC_FULLRENT_FIRSTOCCUPPT")), "N", oDtIPParamFlag.Rows(0)("IPC_FULLRENT_FIRSTOCCUPPT")))
            End If
        End If

        ' This is registered on postbacks too, so the date picker is redrawn and its maximum time
        ' reset after each round trip.
        RunScript("DrawDatePicker();setMaxTime(new Date());")

    End Sub

    Protected Sub btSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btSave.Click
        SaveBedShift()
    End Sub





    ''' <summary>
    ''' Page method for client script. It reads "bdcode" and "hocode" from paramData and returns one
    ''' key, "pnames", holding the names of the patients in that bed joined by commas, e.g. rows "A"
    ''' and "B" give "A,B". A missing key or a failed lookup is logged, and the dictionary comes
    ''' back without "pnames".
    ''' </summary>
    <WebMethod>
    Public Shared Function GetPatientOccupied(ByVal paramData As Dictionary(Of String, String)) As Dictionary(Of String, String)
        Dim oDTBedOwnCharge As New DataTable()
        Dim genFunction As New GenFunction
        Dim oIpadmitBll As New IPAdmissionBLL
        Dim dict = New Dictionary(Of String, String)
        Dim sPName = ""
        Try
            oDTBedOwnCharge = oIpadmitBll.GetOccupiedBedDetails(paramData("bdcode"), paramData("hocode"))
            If oDTBedOwnCharge.Rows.Count > 0 Then
                For i = 0 To oDTBedOwnCharge.Rows.Count - 1
                    sPName = sPName & oDTBedOwnCharge.Rows(i)("PTC_PTNAME").ToString & ","
                Next
                ' Drops the comma added after the last name.
                sPName = sPName.Substring(0, sPName.Length - 1)
            Else
                sPName = ""
            End If
            dict.Add("pnames", sPName)
        Catch ex As Exception
            genFunction.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
        Return dict
    End Function

    ''' <summary>
    ''' Normalises the typed number through PatientNumberConvert and writes it back to the input and
    ''' to hfPatientID. The header is loaded before the bed list because LoadBedDetails reads the IP
    ''' number that LoadPatientInfo sets.
    ''' </summary>
    Protected Sub Btnpatid_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btnpatid.Click
        Dim oPatient As New PatientBLL()
        Dim newPatientId As String = oPatient.PatientNumberConvert(Div_Patient_ID.Value.Trim)
        Div_Patient_ID.Value = newPatientId

        hfPatientID.Value = newPatientId
        LoadPatientInfo(newPatientId)
        LoadBedDetails()
    End Sub

    ''' <summary>
    ''' ScriptManager ignores a second block with the same type and key. The key therefore joins the
    ''' current time to the second with Rnd(1500), whose positive argument yields the next random
    ''' number, making two scripts in one second unlikely to clash. With addScriptTag the script is
    ''' wrapped in a document-ready handler.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
        If addScriptTag Then
            Script = "$(document).ready(function() {   " & Script & "});"
        End If
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), Script, True)
    End Sub
    ''' <summary>
    ''' Maps the one-letter sex code to a label. Any code other than M, F or T, including an empty
    ''' one, gives "Other", so the result is never empty.
    ''' </summary>
    Private Function GetGender(ByVal GenderCode As String) As String
        Select Case GenderCode
            Case Is = "M"
                Return "Male"
            Case Is = "F"
                Return "Female"
            Case Is = "T"
                Return "Transgender"
            Case Is = "O"
                Return "Other"
            Case Else
                Return "Other"
        End Select
    End Function
End Class
