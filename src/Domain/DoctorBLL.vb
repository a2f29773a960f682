Namespace Cylaza.Mediware.CAS.Domain
    Public Class DoctorBLL
        ''the hospital's consulting doctors whose name holds the filter ("" lists all)
        Public Function GetDoctorsForConsulting(ByVal hoCode As String, ByVal filter As String) As DataTable
            Return GetTable("SELECT DOC_NAME AS ""DOC_NAME"", DO_CODE AS ""DO_CODE"" FROM DOCTOR WHERE MH_CODE = @p0 AND DOC_CONSULTING AND DOC_NAME ILIKE '%' || @p1 || '%' ORDER BY DOC_NAME", hoCode, filter)
        End Function
    End Class
End Namespace
