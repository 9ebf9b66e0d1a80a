Namespace Cylaza.Mediware.CAS.Domain
    Public Class InPatientBLL
        ''' <summary>The admission with its patient, doctor, nursing station and bed; the age in years, months and days.</summary>
        Public Function GetInPatientInfo(ByVal ipNo As String) As DataTable
            Dim dt As DataTable = Query("SELECT i.ADMITDATE AS AdmitDate, p.GENDER AS Gender, p.PATIENTNAME AS PatientName, p.PT_DOB, ns.NSC_NAME AS NursingStation," &
                " i.BEDNO AS BedNo, i.BEDCODE AS BedCode, d.DOCTORNAME AS DoctorName, i.ROOMTYPE AS RoomType, i.RMC_DESC" &
                " FROM INPATIENT i JOIN PATIENT p ON p.PT_NO = i.PT_NO LEFT JOIN DOCTOR d ON d.DO_CODE = i.DO_CODE" &
                " LEFT JOIN NURSESTATION ns ON ns.OU_CODE = i.NS_CODE WHERE i.IPNO = @p0", ipNo)
            ' The age columns are added after the fill so each row can take values worked out in
            ' code.
            dt.Columns.Add("YearAge", GetType(Integer))
            dt.Columns.Add("MonthAge", GetType(Integer))
            dt.Columns.Add("DayAge", GetType(Integer))
            For Each row As DataRow In dt.Rows
                Dim months As Integer = 0, days As Integer = 0
                ' Without a date of birth the age stays 0 years, 0 months, 0 days.
                If Not IsDBNull(row("PT_DOB")) Then
                    Dim dob As Date = CDate(row("PT_DOB")).Date
                    ' Whole months lived, e.g. a year difference of 30 and a month difference of 2
                    ' give 362, less one when today is the 10th and the birth day the 20th, so
                    ' 361, which is 30 years 1 month.
                    months = (Date.Today.Year - dob.Year) * 12 + Date.Today.Month - dob.Month
                    If Date.Today.Day < dob.Day Then months -= 1
                    ' The days count from the last monthly anniversary; AddMonths clamps the day,
                    ' so a birth on the 31st lands on the 30th in a 30-day month.
                    days = (Date.Today - dob.AddMonths(months)).Days
                End If
                row("YearAge") = months \ 12
                row("MonthAge") = months Mod 12
                row("DayAge") = days
            Next
            Return dt
        End Function
    End Class
End Namespace
