Imports System.Net
Imports System.Net.Http
Imports System.Text
Imports System.Text.RegularExpressions
Imports Npgsql

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''a browser on the page as host/run serves it (APP_URL), signed in at the stand-in
Public Class Browser
    ''' <summary>
    ''' APP_URL overrides the default address, and every other URL is resolved against this one.
    ''' </summary>
    Public Shared ReadOnly PageUrl As String = If(Environment.GetEnvironmentVariable("APP_URL"), "http://127.0.0.1:8080/OP/PendingVisitRequisition.aspx")
    ''' <summary>
    ''' The cookie container keeps the session cookie across requests, and redirects are returned
    ''' rather than followed.
    ''' </summary>
    Private ReadOnly client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer, .AllowAutoRedirect = False})
    ''' <summary>
    ''' Holds the body of the last response. PostBack, Listed and CheckBoxOf all read it, so Open
    ''' must come first.
    ''' </summary>
    Public Html As String = ""

    Public Function Send(ByVal url As String, Optional ByVal form As Dictionary(Of String, String) = Nothing) As HttpResponseMessage
        Dim response As HttpResponseMessage
        ' No form means a GET; otherwise the fields go as a URL-encoded POST. .Result blocks until
        ' the reply arrives.
        If form Is Nothing Then
            response = client.GetAsync(url).Result
        Else
            response = client.PostAsync(url, New FormUrlEncodedContent(form)).Result
        End If
        ' Html is replaced even for redirects and errors.
        Html = response.Content.ReadAsStringAsync().Result
        Return response
    End Function

    Public Function SignIn(ByVal userCode As String, ByVal hoCode As String) As HttpResponseMessage
        ' The form posts to Login.aspx at the site root, with ReturnUrl set to this page.
        Return Send(New Uri(New Uri(PageUrl), "/Login.aspx?ReturnUrl=%2fOP%2fPendingVisitRequisition.aspx").ToString(),
                    New Dictionary(Of String, String) From {{"UserCode", userCode}, {"HoCode", hoCode}})
    End Function

    Public Function Open(Optional ByVal query As String = "") As String
        ' Any status other than 200, such as a redirect to sign-in, fails the test here.
        Assert.Equal(HttpStatusCode.OK, Send(PageUrl & query).StatusCode)
        Return Html
    End Function

    ''posts the page's form back as a browser does, with the given fields changed (Nothing leaves one out)
    Public Function PostBack(ByVal changes As Dictionary(Of String, String)) As String
        ' The action is HTML-decoded and resolved against the page URL. With no form tag it is "",
        ' which posts to the page itself.
        Dim action As String = WebUtility.HtmlDecode(Regex.Match(Html, "<form method=""post"" action=""([^""]*)""").Groups(1).Value)
        Dim form As Dictionary(Of String, String) = FormFields()
        For Each change In changes
            If change.Value Is Nothing Then form.Remove(change.Key) Else form(change.Key) = change.Value
        Next
        Assert.Equal(HttpStatusCode.OK, Send(New Uri(New Uri(PageUrl), action).ToString(), form).StatusCode)
        Return Html
    End Function

    Public Function PostBack(ByVal ParamArray fields() As String) As String
        Dim changes As New Dictionary(Of String, String)
        ' Arguments alternate name and value, so their count must be even; ("btSave", "Save")
        ' gives one change.
        For i As Integer = 0 To fields.Length - 1 Step 2
            changes(fields(i)) = fields(i + 1)
        Next
        Return PostBack(changes)
    End Function

    Private Function FormFields() As Dictionary(Of String, String)
        Dim fields As New Dictionary(Of String, String)
        For Each tag As Match In Regex.Matches(Html, "<input [^>]*>")
            Dim type As String = Attribute(tag.Value, "type"), name As String = Attribute(tag.Value, "name")
            ' Like a browser, it sends no nameless input and no button, since the clicked button
            ' comes in through the changes. Radios and boxes are sent only when checked.
            If name Is Nothing OrElse type = "submit" OrElse type = "button" OrElse
                    ((type = "radio" OrElse type = "checkbox") AndAlso Not tag.Value.Contains("checked=""checked""")) Then
                Continue For
            End If
            ' A checked box without a value sends "on", as browsers do.
            fields(name) = If(Attribute(tag.Value, "value"), If(type = "checkbox", "on", ""))
        Next
        For Each list As Match In Regex.Matches(Html, "<select name=""([^""]+)""[\s\S]*?</select>")
            ' A select sends the option marked selected, or "" when none is marked. The pattern
            ' needs name to be the select's first attribute.
            fields(list.Groups(1).Value) = WebUtility.HtmlDecode(Regex.Match(list.Value, "<option selected=""selected"" value=""([^""]*)""").Groups(1).Value)
        Next
        Return fields
    End Function

    Private Shared Function Attribute(ByVal tag As String, ByVal name As String) As String
        ' The leading whitespace stops "name" from matching inside an attribute such as data-name.
        ' Nothing means the attribute is absent, unlike an empty value.
        Dim found As Match = Regex.Match(tag, "\s" & name & "=""([^""]*)""", RegexOptions.IgnoreCase)
        Return If(found.Success, WebUtility.HtmlDecode(found.Groups(1).Value), Nothing)
    End Function

    ''the requisition numbers that the grid lists
    Public Function Listed() As List(Of Integer)
        Dim numbers As New List(Of Integer)
        ' Matches each hidden field whose name ends in hidvrqslno, in page order.
        For Each found As Match In Regex.Matches(Html, "name=""[^""]*hidvrqslno"" value=""(\d+)""")
            numbers.Add(CInt(found.Groups(1).Value))
        Next
        Return numbers
    End Function

    ''the name of the Close box in the row of the requisition
    Public Function CheckBoxOf(ByVal vrqSlNo As Integer) As String
        ' The row's name prefix is kept and hidvrqslno is replaced by chkclose. With no such row,
        ' only "chkclose" is returned.
        Return Regex.Match(Html, "name=""([^""]*)hidvrqslno"" value=""" & vrqSlNo & """").Groups(1).Value & "chkclose"
    End Function

    Public Function CallMethod(ByVal method As String, ByVal paramJson As String) As String
        ' The page method takes its argument under paramData and replies with JSON. The shared
        ' client sends the session cookie with the call.
        Dim content As New StringContent("{""paramData"":" & paramJson & "}", Encoding.UTF8, "application/json")
        Return client.PostAsync(PageUrl & "/" & method, content).Result.Content.ReadAsStringAsync().Result
    End Function
End Class

''a hospital of its own for each test, in the database that the app reads
Public Class TestHospital
    ''' <summary>
    ''' Must reach the same database the app uses through its "Hospital" connection string.
    ''' </summary>
    Public Const ConnectionString As String = "Host=127.0.0.1;Port=5432;Database=hospital;Username=hospital;Password=hospital"
    ''' <summary>
    ''' Eight random hex characters keep each test's rows apart. Doctor and Organisation reuse them
    ''' behind D and O.
    ''' </summary>
    Public ReadOnly Code As String = "H" & Guid.NewGuid().ToString("N").Substring(0, 8).ToUpper()
    Public ReadOnly Doctor As String = "D" & Code.Substring(1)
    Public ReadOnly Organisation As String = "O" & Code.Substring(1)
    Public ReadOnly Browser As New Browser
    ''' <summary>
    ''' Counts the patients added, so patient numbers run P &amp; Code &amp; 1, 2, and so on.
    ''' </summary>
    Private patients As Integer

    Public Sub New(Optional ByVal freeVisits As Integer = 1)
        ' HOSPITALSETTINGS columns go by position: hospital code, then free visits.
        Execute("INSERT INTO HOSPITALSETTINGS VALUES (@p0, @p1)", Code, freeVisits)
        Execute("INSERT INTO ORGANISATION VALUES (@p0, @p1)", Organisation, "Org " & Code)
        Execute("INSERT INTO DOCTOR VALUES (@p0, @p1, @p2, true)", Doctor, "Dr " & Code, Code)
    End Sub

    Public Function SignIn() As Browser
        ' The user code is "U" & Code, which tests read back as the recorded user.
        Browser.SignIn("U" & Code, Code)
        Return Browser
    End Function

    Public Function AddPatient(Optional ByVal name As String = "PATIENT", Optional ByVal organisation As String = Nothing) As String
        patients += 1
        Dim number As String = "P" & Code & patients
        Execute("INSERT INTO PATIENT VALUES (@p0, @p1, @p2, NULL)", number, name, organisation)
        Return number
    End Function

    Public Function AddRequisition(ByVal patient As String, Optional ByVal visitType As String = "V", Optional ByVal doctor As String = Nothing) As Integer
        ' RETURNING gives the new serial. Without a doctor argument, the hospital's own doctor is
        ' used.
        Return CInt(Scalar("INSERT INTO VISITREQMAST (MH_CODE, PT_NO, DO_CODE, VRC_VISITTYPE) VALUES (@p0, @p1, @p2, @p3) RETURNING VRQ_SLNO",
                           Code, patient, If(doctor, Me.Doctor), visitType))
    End Function

    Public Shared Function Scalar(ByVal sql As String, ByVal ParamArray values() As Object) As Object
        Using connection As New NpgsqlConnection(ConnectionString), command As New NpgsqlCommand(sql, connection)
            connection.Open()
            For i As Integer = 0 To values.Length - 1
                ' Binds values as DataAccess does: @p0, @p1 and so on, with Nothing as NULL.
                command.Parameters.AddWithValue("p" & i, If(values(i), DBNull.Value))
            Next
            Return command.ExecuteScalar()
        End Using
    End Function

    Public Shared Sub Execute(ByVal sql As String, ByVal ParamArray values() As Object)
        Scalar(sql, values)
    End Sub
End Class
