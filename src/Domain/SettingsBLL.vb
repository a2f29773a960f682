Imports Cylaza.Mediware.CAS.Core

Namespace Cylaza.Mediware.CAS.Domain
    Public Class SettingsBLL
        ''organisations whose name holds the filter ("" lists all)
        Public Function GetOrganisation(ByVal filter As String) As DataTable
            ' ILIKE matches case-insensitively anywhere in the name, and % or _ in the filter act
            ' as wildcards. A filter of Nothing makes the pattern NULL, which matches no row.
            Return GetTable("SELECT OR_NAME AS ""Organisation"", OR_CODE AS ""OrganisationCode"" FROM ORGANISATION WHERE OR_NAME ILIKE '%' || @p0 || '%' ORDER BY OR_NAME", filter)
        End Function

        Public Function GetHospitalSettings() As HospitalSettingsDto
            ' Builds an empty object without reading the database.
            Return New HospitalSettingsDto
        End Function
    End Class
End Namespace
