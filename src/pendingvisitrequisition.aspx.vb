Imports System.Data.SqlClient
Imports System.Web.UI
Imports System.IO
Imports System.Web.UI.WebControls
Imports System.Globalization

Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain

Imports System.Web.Script.Serialization
Imports System.Web.Services

Partial Class OP_PendingVisitRequisition
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Shared helper used by the page for the session check, error logging and client script
    ''' registration.
    ''' </summary>
    Dim _genFunction As New GenFunction
    Dim mhcode As String = ""

    ''' <summary>
    ''' On every request the session is checked first. Only the first GET fills both dropdowns,
    ''' stores today's date in a hidden field and runs an initial search, so the grid opens with no
    ''' filters applied. The MRD block runs on every request, postbacks included. Any exception is
    ''' logged and swallowed, so the page still renders.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            mhcode = Session("HoCode")
            ''check the session
            _genFunction.CheckSession()

            If IsPostBack = False Then
                ''get organisation list
                Dim objSettings As New SettingsBLL
                ''get doctor
                Dim objdoc As New DoctorBLL
                Dim listTable As New DataTable
                Dim objli As ListItem
                ' The same "-- Select --" item, with an empty value, heads both lists; SearchVisit
                ' treats the empty value as "no filter".
                objli = New ListItem("-- Select --", "")
                listTable = objSettings.GetOrganisation("")
                cmbOrganisation.DataSource = listTable
                cmbOrganisation.DataTextField = "Organisation"
                cmbOrganisation.DataValueField = "OrganisationCode"
                cmbOrganisation.DataBind()
                ' The insert comes after DataBind because binding replaces the item collection.
                cmbOrganisation.Items.Insert(0, objli)
                cmbOrganisation.SelectedIndex = 0

                ''get doctor list
                mhcode = Session("HoCode")
                listTable = objdoc.GetDoctorsForConsulting(mhcode, "")
                cmbRefferedTo.DataSource = listTable
                cmbRefferedTo.DataTextField = "DOC_NAME"
                cmbRefferedTo.DataValueField = "DO_CODE"
                cmbRefferedTo.DataBind()
                cmbRefferedTo.Items.Insert(0, objli)
                cmbRefferedTo.SelectedIndex = 0

                ' Invariant culture keeps the dd/MM/yyyy separators fixed whatever the server
                ' culture is.
                hfcurrentdate.Value = DateTime.Today.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
                SearchVisit()
            End If

            If Request("CallFrom") = "MRD" Then
                Dim objMrdSettings As New Cylaza.Mediware.CAS.Domain.MRDSettingsBLL
                Dim objMrdDto As Cylaza.Mediware.CAS.Core.MRDSettingsDto
                objMrdDto = objMrdSettings.GetMRDSettngs()
                ' The counter is copied only when both the settings object and its counter exist;
                ' otherwise the hidden field keeps whatever value it already had.
                If Not IsNothing(objMrdDto) AndAlso Not IsNothing(objMrdDto.OpVisitCounter) Then
                    hidOPCntr.Value = objMrdDto.OpVisitCounter
                End If

            End If
        Catch ex As Exception
            _genFunction.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Builds a SQL WHERE fragment from the filter controls, joined with AND, and passes it with
    ''' the hospital code, record type and CallFrom to the registration BLL, then binds the result
    ''' to the grid. Page load, paging, Show, Refresh, Clear and a successful save all call it. On
    ''' an exception it logs, empties the grid and shows an error.
    ''' </summary>
    Private Sub SearchVisit()
        ''initialiase bll object
        Dim objSettings As New Cylaza.Mediware.CAS.Domain.SettingsBLL
        Dim objregn As New Cylaza.Mediware.CAS.Domain.RegistrationBLL()
        Dim objhspDto As New HospitalSettingsDto
        Dim criteria As String = ""
        Dim SearchTable As New DataTable


        ''fetch hospital settings and check
        Try

            objhspDto = objSettings.GetHospitalSettings()

            ''get criteria
            If (txtPatientID.Value.Trim.Length > 0) Then ''patient id is given
                ''convert format
                Dim objPat As New PatientBLL
                ' The patient number is normalised by PatientBLL before filtering. It is written
                ' back to the control and pushed to the browser, so the textbox shows the
                ' converted number.
                txtPatientID.Value = objPat.PatientNumberConvert(txtPatientID.Value.Trim)
                Me.RunScript("$('#txtPatientID').val('" & txtPatientID.Value & "')", False)
                ' Single quotes are doubled so that a quote in the input stays inside the SQL
                ' string literal.
                criteria = "  VISITREQMAST.PT_NO= '" & txtPatientID.Value.Trim.Replace("'", "''") & "'  AND "

            End If

            If (txtPatientName.Value.Trim.Length > 0) Then ''patient name is given/ in grid we donth have the patient name so next join for that thing
                ' The name is matched case-insensitively as a substring, and quotes are removed
                ' rather than doubled: "o'neil" is searched as '%ONEIL%'.
                criteria = criteria & " upper(PTC_PTNAME) LIKE '%" & txtPatientName.Value.Trim.ToUpper.Replace("'", "") & "%' AND "
            End If

            If (cmbRefferedTo.Value <> "") Then
                ' This fragment ends in "AND" with no trailing space; the trailing-conjunction
                ' trim below still removes it because it runs after Trim.
                criteria = criteria & " VISITREQMAST.do_code ='" & cmbRefferedTo.Value.Replace("'", "''") & "' AND"

            End If

            If (cmbOrganisation.Value.Trim.Length > 0) Then ''organisation-doctro mapping
                criteria = criteria & " PATIENT.or_code = '" & cmbOrganisation.Value.Replace("'", "''") & "' AND "
            End If

            ''remove last and
            criteria = criteria.Trim()
            ' The trailing conjunction is stripped: "PT_NO= 'X'  AND " trims to "PT_NO= 'X'  AND",
            ' whose last four characters are " AND", and those four are cut. With no filters the
            ' criteria stay "".
            If (Strings.Right(criteria.ToUpper(), 4) = " AND") Then
                criteria = criteria.Substring(0, criteria.Length() - 4)
            ElseIf (Strings.Right(criteria.ToUpper(), 3) = " OR") Then
                criteria = criteria.Substring(0, criteria.Length() - 3)
            End If



            ''get the type to be search
            Dim searchType As String = ""
            ' Each radio button maps to a type code for the BLL: All, B, P, V or premedical. If
            ' none is checked, searchType stays "".
            If rdoAll.Checked Then
                searchType = "All"
            ElseIf rdoAppointment.Checked Then
                searchType = "B"
            ElseIf rdoOpBooking.Checked Then
                searchType = "P"
            ElseIf rdoVisit.Checked Then
                searchType = "V"
            ElseIf rdoPreMedical.Checked Then
                searchType = "premedical"
            End If

            ''fetch the details
            SearchTable = objregn.GetPendingVisitRequisitionDetails(criteria, Session("HoCode"), searchType, Request("CallFrom"))

            ' Page size follows the client-supplied hidHeight. Val reads the leading number, so
            ' "20px" gives 20; values of 1 or less, or non-numeric text, fall back to 14.
            If (Val(hidHeight.Value) > 1) Then
                grdVisitRequisition.PageSize = Val(hidHeight.Value)
            Else
                grdVisitRequisition.PageSize = 14
            End If

            ' A Nothing result binds an empty grid, shows the search panel, hides the column and
            ' list divs, and warns the user.
            If IsNothing(SearchTable) Then
                grdVisitRequisition.DataSource = SearchTable
                grdVisitRequisition.DataBind()
                _genFunction.RunScript(Me, "$('#PatientSearch').show();$('#ColumnDiv').hide();", True)
                _genFunction.RunScript(Me, "$('#SearchListDiv').hide();", True)
                _genFunction.RunScript(Me, "ShowError('Warning','No details found in given criteria');", False)
            Else
                ' An empty table binds an empty grid, warns the user and leaves the method early.
                If SearchTable.Rows.Count = 0 Then
                    grdVisitRequisition.DataSource = SearchTable
                    grdVisitRequisition.DataBind()
                    _genFunction.RunScript(Me, "ShowError('Warning','No details found in given criteria');", False)
                    Exit Sub
                Else
                    ''''bind detail
                    If SearchTable.Rows.Count = 0 Then
                        grdVisitRequisition.DataSource = SearchTable
                        grdVisitRequisition.DataBind()
                        _genFunction.RunScript(Me, "ShowError('Warning','No patient found in given criteria');", False)
                    Else
                        grdVisitRequisition.DataSource = SearchTable
                        grdVisitRequisition.DataBind()
                    End If


                End If
            End If

        Catch ex As Exception
            _genFunction.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            ' Binding Nothing clears the grid, so rows from the previous search are not
            ' redisplayed after a failure.
            grdVisitRequisition.DataSource = Nothing
            grdVisitRequisition.DataBind()
            _genFunction.RunScript(Me, "ShowError('Error','Failed to load the pending requisitions');", False)
        End Try


    End Sub

    ''' <summary>
    ''' Builds jQuery that fills and shows divMessage, or clears and hides it when the message is
    ''' empty. With bAutoHide it fades out after 6 seconds. The message is inserted as-is into a
    ''' single-quoted script string.
    ''' </summary>
    Private Sub ShowMessage(ByVal sMessage As String, Optional ByVal bAutoHide As Boolean = True)
        Dim stxt As String = ""

        If sMessage = "" Then
            stxt = "$('#divMessage').html('').hide();"
        Else
            stxt = "$('#divMessage').html('" & sMessage & "');$('#divMessage').show();"
            If bAutoHide = True Then
                stxt = stxt & "$('#divMessage').delay(6000).fadeOut('slow');"
            End If
        End If
        ' A timestamp plus a random number gives each registration its own key, so several script
        ' blocks in one request are not collapsed as duplicates.
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), Date.Now.ToString("yyyyMMddHHmmss") & Rnd(500), stxt, True)
    End Sub

    ''' <summary>
    ''' PageIndex is set before SearchVisit rebinds, so the refreshed data is displayed at the new
    ''' page. Page size is then reapplied and the grid bound again.
    ''' </summary>
    Protected Sub grdVisitRequisition_PageIndexChanging(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewPageEventArgs) Handles grdVisitRequisition.PageIndexChanging
        grdVisitRequisition.PageIndex = e.NewPageIndex


        SearchVisit()
        If (Val(hidHeight.Value) > 1) Then
            grdVisitRequisition.PageSize = Val(hidHeight.Value)
        Else
            grdVisitRequisition.PageSize = 14
        End If
        grdVisitRequisition.DataBind()

    End Sub

    ''' <summary>
    ''' Re-runs the search with the current filters and returns focus to the patient ID box.
    ''' </summary>
    Protected Sub BtnShow_Click(sender As Object, e As EventArgs) Handles BtnShow.Click
        Call SearchVisit()
        Me.txtPatientID.Focus()
    End Sub


    ''' <summary>
    ''' Registers a script block with a unique key. When addScriptTag is True, the script is wrapped
    ''' in document.ready so it runs after the DOM loads; every call in this page passes False.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)

        If addScriptTag Then
            Script = "$(document).ready(function() {   " & Script & "});"
        End If

        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), Date.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), Script, True)
    End Sub

    ''' <summary>
    ''' Resets the radio to All and both dropdowns to "-- Select --", but leaves the patient ID and
    ''' name textboxes untouched, so those filters still apply. A failure redirects to the error
    ''' page.
    ''' </summary>
    Protected Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click

        Try
            '' clear the form
            rdoAll.Checked = True
            cmbRefferedTo.SelectedIndex = 0
            cmbOrganisation.SelectedIndex = 0
            SearchVisit()
        Catch ex As Exception

            Response.Redirect("ErrorForm.aspx?Message=Failed to Load Search.")

        End Try
    End Sub

    Protected Sub grdVisitRequisition_RowDataBound(sender As Object, e As System.Web.UI.WebControls.GridViewRowEventArgs)
        Dim row As GridViewRow
        For Each row In grdVisitRequisition.Rows
            If grdVisitRequisition.DataKeys(row.RowIndex).Value <> "" Then

            End If
        Next
    End Sub

    ''' <summary>
    ''' Collects every row whose close checkbox is ticked into an OPVisitCloseDto and saves them all
    ''' in a single SaveVisitCloseEntry call. On success the grid is reloaded before the info
    ''' message; with nothing ticked, only a warning is shown and no save is attempted.
    ''' </summary>
    Protected Sub btSave_Click(sender As Object, e As EventArgs) Handles btSave.Click
        Try
            '' declare variable
            Dim rowCount As Integer = 0
            Dim listToclose As New List(Of OPVisitCloseDto)
            Dim objreg As New RegistrationBLL
            Dim dtbl As New DataTable
            Dim objGenFunction As New GenFunction
            Dim strVisitCls As String = ""


            For k = 0 To grdVisitRequisition.Rows.Count - 1

                ' The cell indexes 8, 7 and 1 must match the grid's column layout in the markup.
                ' If they don't, a lookup returns Nothing and the failure reaches the outer
                ' handler as "Data cannot be saved".
                Dim chk As CheckBox = DirectCast(grdVisitRequisition.Rows(k).Cells(8).FindControl("chkclose"), CheckBox)
                Dim Hrequisition As HiddenField = DirectCast(grdVisitRequisition.Rows(k).Cells(7).FindControl("hidvrqslno"), HiddenField)
                Dim Hpatientno As HiddenField = DirectCast(grdVisitRequisition.Rows(k).Cells(1).FindControl("hidptno"), HiddenField)
                If chk.Checked Then

                    rowCount += 1
                    Dim objregDto = New OPVisitCloseDto
                    objregDto.UserCode = Session("UserCode") ''code set to be from master in future
                    objregDto.MHCODE = Session("HoCode").ToString()
                    ' User, hospital and client IP are stamped on every DTO, so each closed row
                    ' records who closed it and from where.
                    objregDto.IP = objGenFunction.GetClientIPAddress()

                    objregDto.VISITDTLSLNO = Hrequisition.Value

                    ' Cell 1's display text must follow the pattern dd/MM/yyyy hh:mm:ss tt, with a
                    ' 12-hour clock and AM/PM marker, for APD_DOCDATE to be filled from it.
                    objGenFunction.ConvertToDate(grdVisitRequisition.Rows(k).Cells(1).Text, objregDto.APD_DOCDATE, "dd/MM/yyyy hh:mm:ss tt")
                    objregDto.PAT_id = Hpatientno.Value

                    listToclose.Add(objregDto)
                End If
            Next
            ' rowCount equals the number of DTOs in listToclose.
            If rowCount > 0 Then

                ''code to set the records to close
                Dim breturn As Boolean = False

                breturn = objreg.SaveVisitCloseEntry(listToclose)
                If breturn = True Then
                    SearchVisit()
                    RunScript("ShowError('Info','Data updated successfully')", False)
                Else
                    RunScript("ShowError('Info','Data cannot be saved')", False)
                End If

            Else
                RunScript("ShowError('Warning','Please select one of the pending requisition')", False)
                Exit Sub
            End If


        Catch ex As Exception
            _genFunction.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            RunScript("ShowError('Error','Data cannot be saved')", False)
        End Try


    End Sub

    Protected Sub btnadvsav_ServerClick(sender As Object, e As EventArgs) Handles btnadvsav.ServerClick

    End Sub


    ''' <summary>
    ''' A page method called from client script. It counts the patient's visits for the given date
    ''' string and compares that count with the hospital's free cross-consultation limit. It returns
    ''' "Limit Over" when one more visit would exceed the limit: with a limit of 2, a count of 2
    ''' gives 3 &gt; 2, so "Limit Over"; a count of 1 gives 2 &gt; 2, false, so "Within Limit". A
    ''' missing dictionary key or a BLL error returns the error text instead of throwing.
    ''' </summary>
    <WebMethod()>
    Public Shared Function CheckCount(ByVal paramData As Dictionary(Of String, String)) As String
        Dim objRegBLl As RegistrationBLL
        Dim VisitCount As Integer
        Dim LimitSet As Integer
        Dim Ismax As Boolean = False
        Dim retstatus As String

        Try
            objRegBLl = New RegistrationBLL
            VisitCount = objRegBLl.GetTotalVisitCount(paramData("PtNo"), paramData("VrddateString"))
            LimitSet = objRegBLl.GetCrossConsultationFreeVisitCount(paramData("MhCode"))
            If VisitCount + 1 > LimitSet Then
                Ismax = True
            End If
            If Ismax = True Then
                retstatus = "Limit Over"
            Else
                retstatus = "Within Limit"
            End If
        Catch ex As Exception
            retstatus = "Error While Function Execution"
        End Try
        Return retstatus
    End Function

    ''' <summary>
    ''' Session is enabled so the method can read the user and hospital codes. When the user is not
    ''' signed in, no cancel is attempted, and the method returns "Error While Save", the same text
    ''' as a failed update.
    ''' </summary>
    <WebMethod(EnableSession:=True)>
    Public Shared Function SetCancelFlag(ByVal paramData As Dictionary(Of String, String)) As String
        Dim objRegBLl As RegistrationBLL
        Dim retflag As Boolean = False
        Dim retstatus As String

        Dim objGenFunction As New GenFunction
        Dim session As System.Web.SessionState.HttpSessionState = System.Web.HttpContext.Current.Session
        Try
            objRegBLl = New RegistrationBLL

            ''the signed-in user cancels, and only a requisition of the signed-in hospital
            If objGenFunction.IsSignedIn() Then
                retflag = objRegBLl.SetCancelFlag(paramData("VrqSlNo"), session("UserCode"), session("HoCode"))
            End If
            If retflag = True Then
                retstatus = "Data Saved"
            Else
                retstatus = "Error While Save"
            End If
        Catch ex As Exception
            retstatus = "Error While Function Execution"
        End Try
        Return retstatus
    End Function

    ''' <summary>
    ''' Clears the text filters and both dropdowns but keeps the radio selection, the reverse of
    ''' Refresh, which resets the radio and keeps the text. It then reloads the grid and focuses the
    ''' patient ID box.
    ''' </summary>
    Protected Sub BtnClear_Click(sender As Object, e As EventArgs) Handles BtnClear.Click

        Try
            txtPatientID.Value = ""
            txtPatientName.Value = ""
            cmbRefferedTo.SelectedIndex = 0
            cmbOrganisation.SelectedIndex = 0
            SearchVisit()
            Me.txtPatientID.Focus()

        Catch ex As Exception
            _genFunction.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            RunScript("ShowError('Error','Failed to clear data')", False)
        End Try

    End Sub
End Class
