Imports System.Globalization
Imports System.Net

''the page's jobs, as a browser does them through the host
Public Class PageTests
    ''' <summary>
    ''' Script text the page emits when a search finds no requisition.
    ''' </summary>
    Const NoDetails As String = "ShowError('Warning','No details found in given criteria')"

    <Fact>
    Public Sub OpeningSignedInFillsTheListsAndListsPendingVisits()
        ' Each TestHospital has its own code, so rows from other tests never appear in its lists.
        Dim hospital As New TestHospital
        Dim visit As Integer = hospital.AddRequisition(hospital.AddPatient(), "V")
        Dim appointment As Integer = hospital.AddRequisition(hospital.AddPatient(), "B")
        Dim html As String = hospital.SignIn().Open()
        Assert.Contains("<option value=""" & hospital.Organisation & """>Org " & hospital.Code & "</option>", html)
        Assert.Contains("<option value=""" & hospital.Doctor & """>Dr " & hospital.Code & "</option>", html)
        Assert.Contains("id=""hfcurrentdate"" name=""hfcurrentdate"" value=""" & Date.Today.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture) & """", html)
        ' The first listing shows the V requisition and leaves out the B one.
        Assert.Equal({visit}, hospital.Browser.Listed())
        Assert.DoesNotContain(appointment, hospital.Browser.Listed())
    End Sub

    <Fact>
    Public Sub OpeningFromMRDShowsTheOPVisitCounter()
        ' MRDSETTINGS is shared by every hospital, so the test replaces its rows. Tests run one at
        ' a time.
        TestHospital.Execute("DELETE FROM MRDSETTINGS")
        TestHospital.Execute("INSERT INTO MRDSETTINGS (OP_VISIT_COUNTER) VALUES (57)")
        Dim browser As Browser = New TestHospital().SignIn()
        ' The counter is written into hidOPCntr only when CallFrom=MRD. Without it the hidden
        ' input has no value attribute.
        Assert.Contains("id=""hidOPCntr"" type=""hidden"" value=""57""", browser.Open("?CallFrom=MRD"))
        Assert.Contains("id=""hidOPCntr"" type=""hidden"" />", browser.Open())
    End Sub

    <Fact>
    Public Sub OpeningWithoutASessionGoesToTheSignInAndBack()
        Dim hospital As New TestHospital
        ' Browser follows no redirects, so the 302 and its Location can be checked.
        Dim response = hospital.Browser.Send(Browser.PageUrl)
        Assert.Equal(HttpStatusCode.Found, response.StatusCode)
        Assert.Equal("/Login.aspx?ReturnUrl=%2fOP%2fPendingVisitRequisition.aspx", response.Headers.Location.OriginalString)
        ' An empty hospital code shows the message again and signs nobody in, so the page still
        ' redirects.
        Assert.Contains("Enter the user code and the hospital code.", hospital.Browser.SignIn("U1", "").Content.ReadAsStringAsync().Result)
        Assert.Equal(HttpStatusCode.Found, hospital.Browser.Send(Browser.PageUrl).StatusCode)
        response = hospital.Browser.SignIn("U1", hospital.Code)
        ' Location may be relative, so it is resolved against the page URL before the comparison.
        Assert.Equal(Browser.PageUrl, New Uri(New Uri(Browser.PageUrl), response.Headers.Location).ToString())
        ' The page's script carries the hospital code from the session.
        Assert.Contains("var hoCode = '" & hospital.Code & "'", hospital.Browser.Open())
    End Sub

    <Fact>
    Public Sub SearchingNarrowsTheListOrSaysNothingWasFound()
        Dim hospital As New TestHospital
        Dim ann As Integer = hospital.AddRequisition(hospital.AddPatient("ANN LEE"))
        Dim bob As Integer = hospital.AddRequisition(hospital.AddPatient("BOB RAY"))
        Dim browser As Browser = hospital.SignIn()
        browser.Open()
        ' "ann" finds "ANN LEE", so the name filter ignores case and matches part of the name.
        browser.PostBack("txtPatientName", "ann", "BtnShow", "Search [Alt+R]")
        Assert.Equal({ann}, browser.Listed())
        Assert.DoesNotContain(NoDetails, browser.Html)
        ' Both requisitions are type V, so switching the type to Appointment lists none and shows
        ' the warning.
        browser.PostBack("txtPatientName", "", "radio", "Appointment", "BtnShow", "Search [Alt+R]")
        Assert.Empty(browser.Listed())
        Assert.Contains(NoDetails, browser.Html)
    End Sub

    <Fact>
    Public Sub ClearingEmptiesTheFiltersAndListsAll()
        Dim hospital As New TestHospital
        Dim ann As Integer = hospital.AddRequisition(hospital.AddPatient("ANN LEE"))
        Dim bob As Integer = hospital.AddRequisition(hospital.AddPatient("BOB RAY"))
        Dim browser As Browser = hospital.SignIn()
        browser.Open()
        browser.PostBack("txtPatientName", "ann", "cmbRefferedTo", hospital.Doctor, "BtnShow", "Search [Alt+R]")
        Assert.Equal({ann}, browser.Listed())
        ' The form still holds "ann" and the doctor, yet posting Clear lists both requisitions and
        ' resets the controls.
        browser.PostBack("BtnClear", "Clear [Alt+C]")
        Assert.Equal({ann, bob}, browser.Listed())
        Assert.Contains("id=""txtPatientName"" type=""text"" class=""input_single"" value=""""", browser.Html)
        Assert.Contains("<option selected=""selected"" value="""">-- Select --</option>", browser.Html)
    End Sub

    <Fact>
    Public Sub RefreshingListsAllTypesAgain()
        Dim hospital As New TestHospital
        Dim patient As String = hospital.AddPatient()
        Dim visit As Integer = hospital.AddRequisition(patient, "V")
        Dim booking As Integer = hospital.AddRequisition(patient, "P")
        Dim browser As Browser = hospital.SignIn()
        browser.Open()
        ' The OB Booking radio selects type P.
        browser.PostBack("radio", "OB Booking", "BtnShow", "Search [Alt+R]")
        Assert.Equal({booking}, browser.Listed())
        ' Refresh also checks the All radio again.
        browser.PostBack("btnRefresh", "Refresh")
        Assert.Equal({visit, booking}, browser.Listed())
        Assert.Contains("id=""rdoAll"" type=""radio"" name=""radio"" onclick=""search();"" checked=""checked""", browser.Html)
    End Sub

    <Fact>
    Public Sub PagingShowsTheNextRequisitions()
        Dim hospital As New TestHospital
        Dim patient As String = hospital.AddPatient()
        Dim requisitions As New List(Of Integer)
        ' With sixteen requisitions and 14 on the first page, Page$2 (the grid's own paging event)
        ' shows the last 2 in the order they were added.
        For i As Integer = 1 To 16
            requisitions.Add(hospital.AddRequisition(patient))
        Next
        Dim browser As Browser = hospital.SignIn()
        browser.Open()
        Assert.Equal(requisitions.GetRange(0, 14), browser.Listed())
        browser.PostBack("__EVENTTARGET", "grdVisitRequisition", "__EVENTARGUMENT", "Page$2")
        Assert.Equal(requisitions.GetRange(14, 2), browser.Listed())
    End Sub

    <Fact>
    Public Sub SavingClosesTheCheckedRequisitions()
        Dim hospital As New TestHospital
        Dim patient As String = hospital.AddPatient()
        Dim closed As Integer = hospital.AddRequisition(patient)
        Dim kept As Integer = hospital.AddRequisition(patient)
        Dim browser As Browser = hospital.SignIn()
        browser.Open()
        ' Saving with no Close box checked only gives a warning.
        browser.PostBack("btSave", "Save [Alt+S]")
        Assert.Contains("ShowError('Warning','Please select one of the pending requisition')", browser.Html)
        ' Checking a box posts "on" under its row's name. The closed requisition then leaves the
        ' list, and the close row records the session user, "U" & Code.
        browser.PostBack(browser.CheckBoxOf(closed), "on", "btSave", "Save [Alt+S]")
        Assert.Contains("ShowError('Info','Data updated successfully')", browser.Html)
        Assert.Equal({kept}, browser.Listed())
        Assert.Equal("U" & hospital.Code, TestHospital.Scalar("SELECT USER_CODE FROM VISITREQCLOSE WHERE VRQ_SLNO = @p0", closed))
    End Sub

    <Fact>
    Public Sub CheckCountTellsWhenTheFreeVisitsAreUsed()
        ' With 2 free visits, one visit today is within the limit and a second visit reaches it.
        Dim hospital As New TestHospital(freeVisits:=2)
        Dim patient As String = hospital.AddPatient()
        Dim today As String = Date.Today.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
        Dim param As String = "{""PtNo"":""" & patient & """,""VrddateString"":""" & today & """,""MhCode"":""" & hospital.Code & """}"
        TestHospital.Execute("INSERT INTO OPVISIT (PT_NO, MH_CODE, VISIT_DATE) VALUES (@p0, @p1, now())", patient, hospital.Code)
        ' The reply is JSON with the result under d.
        Assert.Equal("{""d"":""Within Limit""}", hospital.Browser.CallMethod("CheckCount", param))
        TestHospital.Execute("INSERT INTO OPVISIT (PT_NO, MH_CODE, VISIT_DATE) VALUES (@p0, @p1, now())", patient, hospital.Code)
        Assert.Equal("{""d"":""Limit Over""}", hospital.Browser.CallMethod("CheckCount", param))
    End Sub

    <Fact>
    Public Sub SetCancelFlagCancelsTheRequisition()
        Dim hospital As New TestHospital
        Dim cancelled As Integer = hospital.AddRequisition(hospital.AddPatient())
        ' A new Browser has no session cookie, so even a valid serial fails.
        Assert.Equal("{""d"":""Error While Save""}", New Browser().CallMethod("SetCancelFlag", "{""VrqSlNo"":""" & cancelled & """,""UserCode"":""U1""}"))
        Dim browser As Browser = hospital.SignIn()
        Assert.Equal("{""d"":""Data Saved""}", browser.CallMethod("SetCancelFlag", "{""VrqSlNo"":""" & cancelled & """,""UserCode"":""U1""}"))
        browser.Open()
        ' The cancelled requisition is gone from the list, and serial 0 matches no requisition.
        Assert.Empty(browser.Listed())
        Assert.Equal("{""d"":""Error While Save""}", browser.CallMethod("SetCancelFlag", "{""VrqSlNo"":""0"",""UserCode"":""U1""}"))
    End Sub
End Class
