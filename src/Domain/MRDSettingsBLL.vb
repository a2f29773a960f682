Imports Cylaza.Mediware.CAS.Core

Namespace Cylaza.Mediware.CAS.Domain
    Public Class MRDSettingsBLL
        ''the MRD settings row, or Nothing when there is none
        Public Function GetMRDSettngs() As MRDSettingsDto
            Dim table As DataTable = GetTable("SELECT OP_VISIT_COUNTER FROM MRDSETTINGS LIMIT 1")
            ' With no settings row the result is Nothing, so callers must check it before they
            ' read OpVisitCounter.
            If table.Rows.Count = 0 Then
                Return Nothing
            End If
            Dim settings As New MRDSettingsDto
            ' The counter is read through ToString, so a stored 57 becomes "57".
            If Not IsDBNull(table.Rows(0)(0)) Then
                settings.OpVisitCounter = table.Rows(0)(0).ToString()
            End If
            Return settings
        End Function
    End Class
End Namespace
