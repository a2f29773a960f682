Imports System.Globalization
Imports Cylaza.Mediware.CAS.Core
Imports Npgsql

Namespace Cylaza.Mediware.CAS.Domain
    Public Class RegistrationBLL
        Private Const PendingSql As String =
            "SELECT to_char(VISITREQMAST.VRD_DATE, 'DD/MM/YYYY HH12:MI:SS AM') AS ""VRD_DATE"", VISITREQMAST.PT_NO AS ""PT_NO"", " &
            "COALESCE(NULLIF(PATIENT.PT_STATUSTYPE, ''), 'NIL') AS ""PatientStatusType"", PATIENT.PTC_PTNAME AS ""PTC_PTNAME"", " &
            "REFERREDTO.DOC_NAME AS ""DOCTORNAME"", COALESCE(REFERREDBY.DOC_NAME, '') AS ""VRC_REQBYDOCTOR"", " &
            "COALESCE(to_char(VISITREQMAST.VRD_VISITDATE, 'DD/MM/YYYY'), '') AS ""VRD_VISITDATE"", VISITREQMAST.VRC_REQTYPE AS ""VRC_REQTYPE"", " &
            "COALESCE(VISITREQMAST.VRC_REMARKS, '') AS ""VRC_REMARKS"", VISITREQMAST.VRQ_SLNO AS ""VRQ_SLNO"", VISITREQMAST.VRC_VISITTYPE AS ""visittype"", " &
            "VISITREQMAST.DO_CODE AS ""do_code"", COALESCE(VISITREQMAST.VRC_REQBY, '') AS ""VRC_REQBY"", " &
            "CASE WHEN VISITREQMAST.VRC_PACKAGE THEN 'PK' ELSE '' END AS ""PK"" " &
            "FROM VISITREQMAST JOIN PATIENT ON PATIENT.PT_NO = VISITREQMAST.PT_NO " &
            "JOIN DOCTOR REFERREDTO ON REFERREDTO.DO_CODE = VISITREQMAST.DO_CODE " &
            "LEFT JOIN DOCTOR REFERREDBY ON REFERREDBY.DO_CODE = VISITREQMAST.VRC_REQBY " &
            "WHERE VISITREQMAST.MH_CODE = @p0 AND VISITREQMAST.VRC_CANCELLED = 'N' " &
            "AND NOT EXISTS (SELECT 1 FROM VISITREQCLOSE WHERE VISITREQCLOSE.VRQ_SLNO = VISITREQMAST.VRQ_SLNO) " &
            "AND (@p1 = 'All' OR VISITREQMAST.VRC_VISITTYPE = CASE @p1 WHEN 'premedical' THEN 'M' ELSE @p1 END) "

        ''the hospital's requisitions neither closed nor cancelled, of the type searched (All, B, P, V, premedical), within the criteria
        Public Function GetPendingVisitRequisitionDetails(ByVal criteria As String, ByVal hoCode As String, ByVal searchType As String, ByVal callFrom As String) As DataTable
            Dim sql As String = PendingSql
            If criteria <> "" Then
                ' Criteria is SQL text, and the parentheses keep any OR inside it from widening
                ' the hospital and type conditions.
                sql &= "AND (" & criteria & ") "
            End If
            ' Ordering by date and then by serial keeps the row order fixed for paging.
            Return GetTable(sql & "ORDER BY VISITREQMAST.VRD_DATE, VISITREQMAST.VRQ_SLNO", hoCode, searchType)
        End Function

        ''closes every listed requisition, or none
        Public Function SaveVisitCloseEntry(ByVal list As List(Of OPVisitCloseDto)) As Boolean
            ' One connection and one transaction cover every entry, and nothing is committed until
            ' all inserts succeed. An empty list commits nothing and returns True.
            Using connection = OpenConnection(), transaction = connection.BeginTransaction()
                Try
                    For Each entry As OPVisitCloseDto In list
                        ' INSERT ... SELECT copies PT_NO from VISITREQMAST and inserts a row only
                        ' when the serial and patient match a requisition that is not cancelled.
                        ' Otherwise it inserts none.
                        Using command = CreateCommand(connection, "INSERT INTO VISITREQCLOSE (VRQ_SLNO, USER_CODE, MH_CODE, IP, APD_DOCDATE, PT_NO) " &
                                "SELECT VRQ_SLNO, @p1, @p2, @p3, @p4, PT_NO FROM VISITREQMAST WHERE VRQ_SLNO = @p0 AND PT_NO = @p5 AND VRC_CANCELLED = 'N'",
                                entry.VISITDTLSLNO, entry.UserCode, entry.MHCODE, entry.IP, entry.APD_DOCDATE, entry.PAT_id)
                            If command.ExecuteNonQuery() <> 1 Then
                                ' Returning before Commit lets the Using dispose the open
                                ' transaction, which rolls back the entries already inserted.
                                Return False
                            End If
                        End Using
                    Next
                    transaction.Commit()
                    Return True
                Catch ex As PostgresException
                    ' Only database errors become False, which again rolls back. Other exceptions
                    ' propagate to the caller.
                    Return False
                End Try
            End Using
        End Function

        ''the patient's OP visits on a date given as dd/MM/yyyy
        Public Function GetTotalVisitCount(ByVal ptNo As String, ByVal dateString As String) As Integer
            ' A date not in dd/MM/yyyy throws a FormatException to the caller.
            Dim visitDate As Date = Date.ParseExact(dateString, "dd/MM/yyyy", CultureInfo.InvariantCulture)
            ' Casting both sides to date compares calendar days only. count(*) comes back as a
            ' 64-bit value, which CInt narrows.
            Return CInt(GetScalar("SELECT count(*) FROM OPVISIT WHERE PT_NO = @p0 AND CAST(VISIT_DATE AS date) = CAST(@p1 AS date)", ptNo, visitDate))
        End Function

        Public Function GetCrossConsultationFreeVisitCount(ByVal hoCode As String) As Integer
            ' When the hospital has no settings row, GetScalar returns Nothing, and If turns that
            ' into 0 free visits.
            Return CInt(If(GetScalar("SELECT CROSSCONSULT_FREEVISITS FROM HOSPITALSETTINGS WHERE MH_CODE = @p0", hoCode), 0))
        End Function

        Public Function SetCancelFlag(ByVal vrqSlNo As Integer, ByVal userCode As String, ByVal mhCode As String) As Boolean
            Using connection = OpenConnection(), command = CreateCommand(connection, "UPDATE VISITREQMAST SET VRC_CANCELLED = 'Y', VRC_CANCELLEDBY = @p1, VRD_CANCELLEDON = now() " &
                    "WHERE VRQ_SLNO = @p0 AND MH_CODE = @p2 AND VRC_CANCELLED = 'N' AND NOT EXISTS (SELECT 1 FROM VISITREQCLOSE WHERE VISITREQCLOSE.VRQ_SLNO = VISITREQMAST.VRQ_SLNO)", vrqSlNo, userCode, mhCode)
                ' The update touches only an open requisition of the given hospital. A second
                ' call, a closed requisition or another hospital's serial changes no row and
                ' returns False.
                Return command.ExecuteNonQuery() = 1
            End Using
        End Function
    End Class
End Namespace
