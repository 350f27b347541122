Imports System.Globalization
Imports System.Net.Http
Imports Xunit

''' <summary>The Bed Shift page's jobs, through the running site and its seeded database.</summary>
Public Class BedShiftTests

    ''' <summary>
    ''' Writes a date on the 12-hour clock with an AM or PM marker, the way the occupy-date box
    ''' holds it; the invariant culture keeps the marker as AM or PM whatever the test machine's
    ''' culture is.
    ''' </summary>
    Private Shared Function ShiftDate(ByVal dDate As Date) As String
        Return dDate.ToString("dd/MM/yyyy hh:mm:ss tt", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>The shift-to fields as choosing bed PR-02 (B07, vacant) and its room type fills them.</summary>
    Private Shared Function ShiftToPrivateBed() As Dictionary(Of String, String)
        ' These values match seeded rows. hidsharetobedstatus is N because this bed is not shared.
        Return New Dictionary(Of String, String) From {
            {"Hid_Bed_Number", "PR-02"}, {"Hid_Bed_Code", "B07"}, {"Hid_Nursing_Station", "Second Floor Station"},
            {"Hid_Room_Category", "RC3"}, {"Hid_Room_Type", "RT5"}, {"Hid_Room_Typedesc", "Private"}, {"hidsharetobedstatus", "N"}}
    End Function

    ''' <summary>A signed-in user opens the page, types the patient number and presses Enter.</summary>
    Private Shared Function LookUp(ByVal sTyped As String) As SiteClient
        Dim oSite As New SiteClient()
        ' PostBack posts to Address.PathAndQuery, so loading the page with Module=IP first keeps
        ' that query string on every later postback.
        oSite.Send(HttpMethod.Get, "/IP/BedShift.aspx?Module=IP")
        oSite.PostBack("Btnpatid", New Dictionary(Of String, String) From {{"Div_Patient_ID", sTyped}})
        Return oSite
    End Function

    <Fact>
    Public Sub OpensSignedInWithTheHospitalsParameter()
        Dim oSite As New SiteClient()
        oSite.Send(HttpMethod.Get, "/IP/BedShift.aspx")
        Assert.Equal("N", oSite.Value("hidSR"))
        Assert.Equal("Y", oSite.Value("hidIPCFULLRENTFIRSTOCCUPPT"))
        For Each sPart In {"id=""Div_Patient_ID""", "Beds Held", "id=""divBedList""", "id=""Div_BedShift_Room_Type""", "id=""btSave""", "$('#Btnpatid').click()"}
            Assert.Contains(sPart, oSite.Html)
        Next
        Assert.Contains("DrawDatePicker();setMaxTime(new Date());", oSite.Html)
        Assert.Contains("id=""radzerorent""", oSite.Html)
        ' Posting only UserCode sets HoCode and OutletCode in the session to Nothing. The redirect
        ' with no ReturnUrl lands on the Bed Shift page, which must still render without a
        ' hospital.
        Dim oNoHospital As New SiteClient(False)
        oNoHospital.Send(HttpMethod.Post, "/SignIn.aspx", New Dictionary(Of String, String) From {{"UserCode", "U1"}})
        Assert.Contains("id=""btSave""", oNoHospital.Html)
    End Sub

    <Fact>
    Public Sub NotSignedInGoesToSignIn()
        Dim oSite As New SiteClient(False)
        oSite.Send(HttpMethod.Get, "/IP/BedShift.aspx")
        ' HttpClient follows the redirect, so Address is the sign-in page. HttpUtility.UrlEncode
        ' writes lower-case escapes, which gives %2f.
        Assert.Equal("/SignIn.aspx", oSite.Address.AbsolutePath)
        Assert.Contains("ReturnUrl=%2fIP%2fBedShift.aspx", oSite.Address.Query)
    End Sub

    <Fact>
    Public Sub LooksUpAnAdmittedPatient()
        ' "123" is all digits, so PatientNumberConvert looks for the stored number whose digits
        ' have the value 123, and PT00000123 matches once its zeros are dropped.
        Dim oSite As SiteClient = LookUp("123")
        Assert.Equal("PT00000123", oSite.Value("Div_Patient_ID"))
        Assert.Equal("Mr. John Mathew&nbsp;,&nbsp;  <span>Male / 45Y 3M</span>", Text.RegularExpressions.Regex.Match(oSite.Html, "id=""Div_Patient_Name""[^>]*>(.*?)</div>").Groups(1).Value)
        Assert.Equal("IP2026000001", oSite.Value("Div_IP_Number"))
        Assert.Equal("Dr. Suresh Nair", oSite.Value("Div_Doctor_Name"))
        Assert.Matches("^\d\d/\d\d/\d{4} \d\d:\d\d:\d\d [AP]M$", oSite.Value("Div_Admission_Date"))
        Assert.Matches("^\d\d/\d\d/\d{4} \d\d:\d\d:\d\d [AP]M$", oSite.Value("txtOccuppiedDate"))
        Dim oBeds = oSite.HeldBeds()
        Assert.Equal({"1", "General Ward", "GW-01", "Patient"}, oBeds(0).Take(4))
        Assert.Equal({"2", "General Ward", "GW-03", "By Stander"}, oBeds(1).Take(4))
        ' Take(4) and Skip(5) leave out the fifth cell, so the assertions don't depend on its
        ' value.
        Assert.Equal({"General", "First Floor Station", ""}, oBeds(1).Skip(5))
    End Sub

    <Theory>
    <InlineData("  ")>
    <InlineData("999")>
    Public Sub ANumberWithNoAdmissionFindsNone(ByVal sTyped As String)
        ' Looking up 123 first fills the fields, so the check proves that a failed lookup clears
        ' them. "  " trims to an empty string and skips the query; "999" runs it but matches no
        ' stored number.
        Dim oSite As SiteClient = LookUp("123")
        oSite.PostBack("Btnpatid", New Dictionary(Of String, String) From {{"Div_Patient_ID", sTyped}})
        Assert.Contains("$('#divMessage').html('Admission not found')", oSite.Html)
        Assert.Equal("", oSite.Value("Div_IP_Number"))
        Assert.Empty(oSite.HeldBeds())
    End Sub

    <Theory>
    <InlineData(" pt00000124 ", "PT00000124")>
    <InlineData("999", "999")>
    Public Sub PatientNumberConvertTakesTheTypedNumber(ByVal sTyped As String, ByVal sStored As String)
        ' " pt00000124 " is trimmed and upper-cased. "999" is all digits, finds no stored match
        ' and comes back unchanged.
        Dim oSite As SiteClient = LookUp(sTyped)
        Assert.Equal(sStored, oSite.Value("Div_Patient_ID"))
    End Sub

    <Fact>
    Public Sub OffersTheRoomTypesOfACategoryAndTheBedsToShiftTo()
        Dim oSite As New SiteClient()
        oSite.Send(HttpMethod.Get, "/IP/IPAjaxRequest.aspx?ReqType=IP_GetRoomTypeBS&rcCode=RC2&MhCode=HO1")
        Assert.Equal("[{""rt_code"":""RT3"",""rt_desc"":""Semi Private""},{""rt_code"":""RT4"",""rt_desc"":""Twin Sharing""}]", oSite.Html)
        oSite.Send(HttpMethod.Get, "/IP/IPAjaxRequest.aspx?ReqType=IP_GetBedListBS&MhCode=HO1")
        ' B05 is shared and vacant. B04 is shared and held, and it is still offered because shared
        ' beds pass the filter.
        Assert.Contains("{""bd_code"":""B05"",""bed_no"":""SP-02"",""rc_code"":""RC2"",""rmc_desc"":""Semi Private"",""ns_code"":""NS2"",""ns_name"":""Second Floor Station"",""bdc_sharedbed"":""Y"",""held"":""N""}", oSite.Html)
        Assert.Contains("""bd_code"":""B04"",""bed_no"":""SP-01"",""rc_code"":""RC2"",""rmc_desc"":""Semi Private"",""ns_code"":""NS2"",""ns_name"":""Second Floor Station"",""bdc_sharedbed"":""Y"",""held"":""Y""", oSite.Html)
        ' B06 is held by patient 125's admission (see AFailedSaveChangesNothing) and is not
        ' shared, so the where clause drops it.
        Assert.DoesNotContain("""B06""", oSite.Html)
        Assert.DoesNotContain("""B01""", oSite.Html)
    End Sub

    <Fact>
    Public Sub SavesABedShift()
        ' Patient 126 holds one bed, B09, so after the shift exactly one held row, PR-02, should
        ' remain.
        Dim oSite As SiteClient = LookUp("126")
        Dim oShift = ShiftToPrivateBed()
        oShift(oSite.HeldBedBox(0)) = "on"
        oSite.PostBack("btSave", oShift)
        Assert.Contains("$('#divMessage').html('Bed Shifted Successfully')", oSite.Html)
        ' The serial number of the new row varies between runs, so the regex matches any digits.
        Assert.Matches("ShowDialogRoomAllotSlip\('\d+','IP2026000004','P'\)", oSite.Html)
        Assert.Equal({"PR-02", "Patient"}, oSite.HeldBeds().Single().Skip(2).Take(2))
        Assert.Equal(CLng(1), SiteClient.Scalar("select count(*) from room_allocation where ip_no = 'IP2026000004' and bd_code = 'B09' and rmd_releasedate is not null"))
        ' ins_module, user_code and ho_code must come from the page and the signed-in session (U1,
        ' HO1), not from the shift-to fields.
        Assert.Equal("RT5 WEBIP U1 HO1", SiteClient.Scalar("select rt_code || ' ' || ins_module || ' ' || user_code || ' ' || ho_code from room_allocation " &
                                                         "where ip_no = 'IP2026000004' and bd_code = 'B07' and rmd_releasedate is null"))
    End Sub

    <Theory>
    <InlineData(False, True, 0, "Please Select Shift To Bed")>
    <InlineData(True, False, 0, "Please Select a Bed")>
    <InlineData(True, True, -24 * 11, "Shift date cannot be less than admission date")>
    <InlineData(True, True, -24 * 5, "Shift date cannot be less than last occupied date")>
    <InlineData(True, True, -30, "Shift date cannot be less than grace period")>
    <InlineData(True, True, 2, "Shift date cannot be greater than current date & time")>
    Public Sub RefusesAShiftThatBreaksARule(ByVal bChosen As Boolean, ByVal bTicked As Boolean, ByVal iHours As Integer, ByVal sWarning As String)
        Dim oSite As SiteClient = LookUp("124")
        Dim oShift = If(bChosen, ShiftToPrivateBed(), New Dictionary(Of String, String))
        oShift("txtOccuppiedDate") = ShiftDate(Date.Now.AddHours(iHours))
        If bTicked Then
            ' Ticks the checkbox of the first held-bed row, the bed being shifted from.
            oShift(oSite.HeldBedBox(0)) = "on"
        End If
        oSite.PostBack("btSave", oShift)
        ' The Replace removes the space after the comma, so the check passes whichever spacing the
        ' page writes.
        Assert.Contains("ShowError('Warning','" & sWarning & "')", oSite.Html.Replace("Warning', '", "Warning','"))
        Assert.DoesNotContain("disabled", Text.RegularExpressions.Regex.Match(oSite.Html, "<input[^>]*id=""btSave""[^>]*>").Value)
        ' The admission still holds exactly one open row, so a refused shift must write nothing.
        Assert.Equal(CLng(1), SiteClient.Scalar("select count(*) from room_allocation where ip_no = 'IP2026000002' and rmd_releasedate is null"))
    End Sub

    <Fact>
    Public Sub AFailedSaveChangesNothing()
        Dim oSite As SiteClient = LookUp("125")
        Dim oShift = ShiftToPrivateBed()
        ' With an unknown bed code the insert fails after the release update has run. Commit is
        ' never reached, and disposing the uncommitted transaction rolls the update back.
        oShift("Hid_Bed_Code") = "NOBED"
        oShift(oSite.HeldBedBox(0)) = "on"
        oSite.PostBack("btSave", oShift)
        Assert.Contains("$('#divMessage').html('There is an Error')", oSite.Html)
        Assert.Equal("B06", SiteClient.Scalar("select string_agg(bd_code, ',') from room_allocation where ip_no = 'IP2026000003' and rmd_releasedate is null"))
        ' One row in total means no new row was added and the B06 row was not released.
        Assert.Equal(CLng(1), SiteClient.Scalar("select count(*) from room_allocation where ip_no = 'IP2026000003'"))
    End Sub

    <Fact>
    Public Sub NamesTheOccupantsOfABed()
        Dim oSite As New SiteClient()
        ' The page method's result comes wrapped in "d". B04 is held by one patient, and the
        ' vacant B05 gives an empty name string.
        Assert.Equal("{""d"":{""pnames"":""ANNA GEORGE""}}", oSite.PostJson("/IP/BedShift.aspx/GetPatientOccupied", "{""paramData"":{""bdcode"":""B04"",""hocode"":""HO1""}}"))
        Assert.Equal("{""d"":{""pnames"":""""}}", oSite.PostJson("/IP/BedShift.aspx/GetPatientOccupied", "{""paramData"":{""bdcode"":""B05"",""hocode"":""HO1""}}"))
    End Sub
End Class
