''' <summary>The page as a browser drives it over HTTP: signed in through the stand-in, it posts the form back with its hidden fields.</summary>
Public Class Browser
    Public Shared ReadOnly Site As String = If(Environment.GetEnvironmentVariable("REFUND_URL"), "http://127.0.0.1:8080/")
    Private ReadOnly client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer()})
    Private ReadOnly pageUrl As String
    Public Html As String
    ''' <summary>What the browser would post: every named input that is not disabled, a button or a checkbox.</summary>
    Public ReadOnly Fields As New Dictionary(Of String, String)

    Public Sub New(ByVal user As String, ByVal outlet As String, ByVal query As String)
        Dim response As HttpResponseMessage = client.GetAsync(Site & "SignIn.aspx?UserCode=" & user & "&UserName=Nurse%20" & user & "&OutletCode=" & outlet & "&HoCode=HO1&" & query).Result
        pageUrl = response.RequestMessage.RequestUri.ToString()
        Load(response)
    End Sub

    Private Sub Load(ByVal response As HttpResponseMessage)
        Html = response.Content.ReadAsStringAsync().Result
        Assert.True(response.IsSuccessStatusCode, Html)
        Fields.Clear()
        For Each input As Match In Regex.Matches(Html, "<input ([^>]*)>")
            Dim attrs As String = input.Groups(1).Value
            If Attr(attrs, "name") Is Nothing OrElse attrs.Contains("disabled=") OrElse {"button", "submit", "checkbox"}.Contains(Attr(attrs, "type")) Then Continue For
            Fields(Attr(attrs, "name")) = If(Attr(attrs, "value"), "")
        Next
        For Each area As Match In Regex.Matches(Html, "<textarea name=""([^""]+)""[^>]*>([^<]*)</textarea>")
            Fields(area.Groups(1).Value) = HttpUtility.HtmlDecode(area.Groups(2).Value)
        Next
    End Sub

    Private Shared Function Attr(ByVal attrs As String, ByVal name As String) As String
        Dim found As Match = Regex.Match(attrs, "(?<![\w-])" & name & "=""([^""]*)""")
        Return If(found.Success, HttpUtility.HtmlDecode(found.Groups(1).Value), Nothing)
    End Function

    ''' <summary>Posts the form back as a click on the target does, with the fields given as name, value pairs changed first.</summary>
    Public Function PostBack(ByVal target As String, ByVal ParamArray values() As String) As String
        For i As Integer = 0 To values.Length - 1 Step 2
            Fields(values(i)) = values(i + 1)
        Next
        Fields("__EVENTTARGET") = target
        Fields("__EVENTARGUMENT") = ""
        Load(client.PostAsync(pageUrl, New FormUrlEncodedContent(Fields)).Result)
        Return Html
    End Function

    ''' <summary>The posted names of one field of each line of the medicine list, in order.</summary>
    Public Function Lines(ByVal field As String) As List(Of String)
        Return Fields.Keys.Where(Function(k) k.StartsWith("RptrMedlist$") AndAlso k.EndsWith("$" & field)).ToList()
    End Function

    ''' <summary>Calls a page method as the page's script does and returns its answer.</summary>
    Public Function PageMethod(ByVal name As String, ByVal paramData As Dictionary(Of String, String)) As Object
        Dim json As New JavaScriptSerializer()
        Dim body As String = json.Serialize(New Dictionary(Of String, Object) From {{"paramData", paramData}})
        Dim response As HttpResponseMessage = client.PostAsync(pageUrl.Split("?"c)(0) & "/" & name, New StringContent(body, Text.Encoding.UTF8, "application/json")).Result
        Return json.DeserializeObject(response.Content.ReadAsStringAsync().Result)("d")
    End Function
End Class

''' <summary>
''' Rows the hospital's other modules would write for one admitted patient, all named by a new Id: a nurse station
''' with pharmacy A as its default, pharmacies A and B, a user, and two bills: BillA from A with MedA (3 strips)
''' and MedB (2 strips), BillB from B with MedA (1 strip).
''' </summary>
Public Class Ward
    Public Shared ReadOnly DbFile As String = If(Environment.GetEnvironmentVariable("REFUND_DB"), IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../src/App_Data/refund.db"))
    Public ReadOnly Id As String = Guid.NewGuid().ToString("N").Substring(0, 8)
    Public ReadOnly Ip, Pt, Ns, User, PhA, PhB, MedA, MedB As String
    Public ReadOnly BillA, BillB As Long

    Public Sub New(Optional ByVal printRight As Boolean = False)
        Ip = "IP" & Id : Pt = "PT" & Id : Ns = "NS" & Id : User = "US" & Id : PhA = "OA" & Id : PhB = "OB" & Id : MedA = "MA" & Id : MedB = "MB" & Id
        Sql("INSERT OR IGNORE INTO HOSPITAL VALUES ('HO1', 2, 2)")
        Sql("INSERT INTO PHARMACY VALUES (@p0, @p0, @p1), (@p2, @p2, @p3)", PhA, "Pharmacy A " & Id, PhB, "Pharmacy B " & Id)
        Sql("INSERT INTO NURSESTATION VALUES (@p0, 'Ward ' || @p0, @p1, 1, 0)", Ns, PhA)
        Sql("INSERT INTO PATIENT VALUES (@p0, 'Patient ' || @p0, 'F', @p1)", Pt, Date.Today.AddYears(-30).AddMonths(-2))
        Sql("INSERT INTO INPATIENT VALUES (@p0, @p1, '', '2026-12-01 08:00:00', @p2, 'General', 'Room 1', 'B1', 'Bed 1', '')", Ip, Pt, Ns)
        Sql("INSERT INTO ITEM VALUES (@p0, 'Med A ' || @p0, 'A'), (@p1, 'Med B ' || @p1, 'B')", MedA, MedB)
        Sql("INSERT INTO USERS VALUES (@p0, 'Nurse ' || @p0)", User)
        If printRight Then Sql("INSERT INTO USERMENU VALUES ('HO1', @p0, 'NS', 'S', 'MEDICINEREFUNDPRINT')", User)
        BillA = Bill(Ip, PhA, "2026-12-02 10:00:00", "I", {MedA, "3"}, {MedB, "2"})
        BillB = Bill(Ip, PhB, "2026-12-03 10:00:00", "I", {MedA, "1"})
    End Sub

    ''' <summary>A bill of the admission (or with no admission, of the patient's visit) with lines of (medicine, strips) at MRP 10.</summary>
    Public Function Bill(ByVal ipNo As String, ByVal pharmacy As String, ByVal billDate As String, ByVal type As String, ByVal ParamArray lines()() As String) As Long
        Dim slno As Long = CLng(Sql("INSERT INTO BILL (BM_NO, BMD_DATE, BMC_CACR, IPNO, PT_NO, OU_CODE) VALUES ('PB-' || @p0, @p1, @p2, @p3, @p4, @p5); SELECT last_insert_rowid()", Id, billDate, type, ipNo, Pt, pharmacy))
        For i As Integer = 0 To lines.Length - 1
            Sql("INSERT INTO BILLDETAIL (BMC_SLNO, ITC_SLNO, IT_CODE, ITC_BATCHNO, ITD_EXPDATE, ITN_MRP, ITN_STRIP, ITN_PACK, ITC_DOCNO, ITC_DOCTYPE, ITD_DOCDT, BDN_QTY)" &
                " VALUES (@p0, @p1, @p2, 'BT1', '2028-01-31 00:00:00', 10, 10, 1, 'GRN1', 'GRN', '2026-11-01 10:00:00', @p3)", slno, CStr(i + 1), lines(i)(0), lines(i)(1))
        Next
        Return slno
    End Function

    ''' <summary>Opens the page for the admission as the nurse station's user.</summary>
    Public Function Open(Optional ByVal query As String = Nothing) As Browser
        Return New Browser(User, Ns, If(query, "IpNo=" & Ip & "&Pt_No=" & Pt & "&DoCode=DR1&ReqDefaultUser=Y"))
    End Function

    Public Shared Function Sql(ByVal statement As String, ByVal ParamArray values() As Object) As Object
        Using con As New SqliteConnection("Data Source=" & DbFile), cmd As SqliteCommand = con.CreateCommand()
            con.Open()
            cmd.CommandText = statement
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Return cmd.ExecuteScalar()
        End Using
    End Function
End Class
