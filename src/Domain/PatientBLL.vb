Imports System.Text.RegularExpressions

Namespace Cylaza.Mediware.CAS.Domain
    Public Class PatientBLL
        ''a patient number typed as digits alone gets the prefix and the zero padding of the MRD settings
        Public Function PatientNumberConvert(ByVal text As String) As String
            text = text.Trim().ToUpper()
            If Not Regex.IsMatch(text, "^[0-9]+$") Then
                Return text
            End If
            Dim table As DataTable = GetTable("SELECT PT_PREFIX, PT_DIGITS FROM MRDSETTINGS LIMIT 1")
            If table.Rows.Count = 0 Then
                Return text
            End If
            Return table.Rows(0)("PT_PREFIX") & text.PadLeft(table.Rows(0)("PT_DIGITS"), "0"c)
        End Function
    End Class
End Namespace
