Imports System.Globalization

''the rules that the page's jobs rest on: the filters' criteria, the free visits, what closing and cancelling keep
Public Class RuleTests
    ''' <summary>
    ''' Posted as the search button's value with every search.
    ''' </summary>
    Const Search As String = "Search [Alt+R]"

    <Fact>
    Public Sub EachFilterNarrowsTheListToItsMatches()
        Dim hospital As New TestHospital
        TestHospital.Execute("DELETE FROM MRDSETTINGS")
        ' The prefix is the hospital code and the width is 4 digits. " 7 " is trimmed to "7",
        ' padded to "0007" and prefixed, giving Code & "0007", as PatientNumberConvert computes.
        TestHospital.Execute("INSERT INTO MRDSETTINGS (PT_PREFIX, PT_DIGITS) VALUES (@p0, 4)", hospital.Code)
        ' PATIENT columns go by position: number, name, organisation, and a fourth column left
        ' NULL.
        TestHospital.Execute("INSERT INTO PATIENT VALUES (@p0, 'CARL DOE', NULL, NULL)", hospital.Code & "0007")
        Dim numbered As Integer = hospital.AddRequisition(hospital.Code & "0007")
        Dim named As Integer = hospital.AddRequisition(hospital.AddPatient("ANNA MARIA"))
        ' Swapping the first letter of the hospital code gives a second doctor code unique to this
        ' hospital.
        Dim otherDoctor As String = "E" & hospital.Code.Substring(1)
        ' DOCTOR columns go by position: code, name, hospital, then the consulting flag.
        TestHospital.Execute("INSERT INTO DOCTOR VALUES (@p0, 'Dr Other', @p1, true)", otherDoctor, hospital.Code)
        Dim referred As Integer = hospital.AddRequisition(hospital.AddPatient(), doctor:=otherDoctor)
        Dim employed As Integer = hospital.AddRequisition(hospital.AddPatient(organisation:=hospital.Organisation))
        Dim browser As Browser = hospital.SignIn()
        browser.Open()

        browser.PostBack("txtPatientID", " 7 ", "BtnShow", Search)
        Assert.Equal({numbered}, browser.Listed())
        ' After the search the text box shows the converted number.
        Assert.Contains("id=""txtPatientID"" type=""text"" class=""input_single "" autofocusvalue="""" placeholder=""Patient ID"" style=""width:60%;"" value=""" & hospital.Code & "0007""", browser.Html)
        ' Input containing letters is not padded, only upper-cased, so the lower-case full number
        ' still matches.
        browser.PostBack("txtPatientID", hospital.Code.ToLower() & "0007", "BtnShow", Search)
        Assert.Equal({numbered}, browser.Listed())
        ' Each post empties the previous filter, so only one filter applies at a time. "na mar"
        ' lies inside "ANNA MARIA".
        browser.PostBack("txtPatientID", "", "txtPatientName", "na mar", "BtnShow", Search)
        Assert.Equal({named}, browser.Listed())
        browser.PostBack("txtPatientName", "", "cmbRefferedTo", otherDoctor, "BtnShow", Search)
        Assert.Equal({referred}, browser.Listed())
        browser.PostBack("cmbRefferedTo", "", "cmbOrganisation", hospital.Organisation, "BtnShow", Search)
        Assert.Equal({employed}, browser.Listed())
    End Sub

    <Fact>
    Public Sub EachTypeListsItsRequisitions()
        Dim hospital As New TestHospital
        Dim patient As String = hospital.AddPatient()
        ' The radio labels map to types: Appointment to B, OB Booking to P, Visit to V and Pre
        ' Medical to M.
        Dim types As New Dictionary(Of String, Integer) From {{"Appointment", hospital.AddRequisition(patient, "B")},
            {"OB Booking", hospital.AddRequisition(patient, "P")}, {"Visit", hospital.AddRequisition(patient, "V")},
            {"Pre Medical", hospital.AddRequisition(patient, "M")}}
        Dim browser As Browser = hospital.SignIn()
        browser.Open()
        For Each type In types
            browser.PostBack("radio", type.Key, "BtnShow", Search)
            Assert.Equal({type.Value}, browser.Listed())
        Next
        browser.PostBack("radio", "All", "BtnShow", Search)
        ' All lists the four requisitions in serial order, which is the order they were added.
        Assert.Equal(types.Values, browser.Listed())
    End Sub

    <Fact>
    Public Sub OnlyThePatientsVisitsOfThatDayCountAgainstTheFreeVisits()
        ' There is one free visit. A visit yesterday does not count for today, while the other
        ' patient's visit today already reaches the limit.
        Dim hospital As New TestHospital(freeVisits:=1)
        Dim patient As String = hospital.AddPatient(), other As String = hospital.AddPatient()
        Dim today As String = Date.Today.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
        TestHospital.Execute("INSERT INTO OPVISIT (PT_NO, MH_CODE, VISIT_DATE) VALUES (@p0, @p1, now() - interval '1 day'), (@p2, @p1, now())", patient, hospital.Code, other)
        Assert.Equal("{""d"":""Within Limit""}", hospital.Browser.CallMethod("CheckCount", "{""PtNo"":""" & patient & """,""VrddateString"":""" & today & """,""MhCode"":""" & hospital.Code & """}"))
        Assert.Equal("{""d"":""Limit Over""}", hospital.Browser.CallMethod("CheckCount", "{""PtNo"":""" & other & """,""VrddateString"":""" & today & """,""MhCode"":""" & hospital.Code & """}"))
    End Sub

    <Fact>
    Public Sub ClosingRecordsTheEntryOfEachRequisitionOrNone()
        Dim hospital As New TestHospital
        Dim patient As String = hospital.AddPatient()
        Dim first As Integer = hospital.AddRequisition(patient), second As Integer = hospital.AddRequisition(patient)
        Dim browser As Browser = hospital.SignIn()
        browser.Open()
        ' The field names come from the page as it was before the second requisition is cancelled
        ' directly in the database.
        Dim both As New Dictionary(Of String, String) From {{browser.CheckBoxOf(first), "on"}, {browser.CheckBoxOf(second), "on"}, {"btSave", "Save [Alt+S]"}}
        TestHospital.Execute("UPDATE VISITREQMAST SET VRC_CANCELLED = 'Y' WHERE VRQ_SLNO = @p0", second)
        browser.PostBack(both)
        ' Saving fails on the cancelled requisition, and the rolled-back transaction leaves
        ' neither requisition closed. count(*) returns a Long, hence 0L.
        Assert.Contains("ShowError('Info','Data cannot be saved')", browser.Html)
        Assert.Equal(0L, TestHospital.Scalar("SELECT count(*) FROM VISITREQCLOSE WHERE VRQ_SLNO IN (@p0, @p1)", first, second))

        ' Reopening fetches a fresh form without the cancelled row.
        browser.Open()
        browser.PostBack(browser.CheckBoxOf(first), "on", "btSave", "Save [Alt+S]")
        ' The close row copies the user, hospital and patient, records a non-empty IP, and stores
        ' the requisition date cut to whole seconds.
        Assert.Equal(1L, TestHospital.Scalar("SELECT count(*) FROM VISITREQCLOSE JOIN VISITREQMAST USING (VRQ_SLNO) WHERE VRQ_SLNO = @p0 " &
            "AND USER_CODE = @p1 AND VISITREQCLOSE.MH_CODE = @p2 AND VISITREQCLOSE.PT_NO = @p3 AND IP <> '' AND APD_DOCDATE = date_trunc('second', VRD_DATE)",
            first, "U" & hospital.Code, hospital.Code, patient))
    End Sub

    <Fact>
    Public Sub CancellingRecordsTheSignedInUserAndTouchesOnlyOpenRequisitionsOfTheHospital()
        Dim hospital As New TestHospital
        Dim patient As String = hospital.AddPatient()
        Dim cancelled As Integer = hospital.AddRequisition(patient), closed As Integer = hospital.AddRequisition(patient)
        ' A VISITREQCLOSE row is enough to make a requisition count as closed.
        TestHospital.Execute("INSERT INTO VISITREQCLOSE (VRQ_SLNO, USER_CODE, MH_CODE, PT_NO) VALUES (@p0, 'U1', @p1, @p2)", closed, hospital.Code, patient)
        Dim cancel As String = "{""VrqSlNo"":""" & cancelled & """,""UserCode"":""U7""}"
        Assert.Equal("{""d"":""Data Saved""}", hospital.SignIn().CallMethod("SetCancelFlag", cancel))
        ' The "U7" sent in the call is not what gets stored: the recorded canceller is the session
        ' user, "U" & Code.
        Assert.Equal("U" & hospital.Code, TestHospital.Scalar("SELECT VRC_CANCELLEDBY FROM VISITREQMAST WHERE VRQ_SLNO = @p0 AND VRC_CANCELLED = 'Y'", cancelled))
        ' A second cancel changes no row, since the requisition is no longer open.
        Assert.Equal("{""d"":""Error While Save""}", hospital.Browser.CallMethod("SetCancelFlag", cancel))
        Assert.Equal("{""d"":""Error While Save""}", hospital.Browser.CallMethod("SetCancelFlag", "{""VrqSlNo"":""" & closed & """,""UserCode"":""U7""}"))
        Assert.Equal("N", TestHospital.Scalar("SELECT VRC_CANCELLED FROM VISITREQMAST WHERE VRQ_SLNO = @p0", closed))
        Dim other As New TestHospital
        ' Another hospital's requisition cannot be cancelled under this session's hospital.
        Assert.Equal("{""d"":""Error While Save""}", hospital.Browser.CallMethod("SetCancelFlag", "{""VrqSlNo"":""" & other.AddRequisition(other.AddPatient()) & """,""UserCode"":""U7""}"))
    End Sub
End Class
