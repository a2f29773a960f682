Namespace Cylaza.Mediware.CAS.Core
    Public Class HospitalSettingsDto
    End Class

    Public Class MRDSettingsDto
        ''' <summary>
        ''' Holds OP_VISIT_COUNTER as text, and stays Nothing when that column is NULL.
        ''' </summary>
        Public Property OpVisitCounter As String
    End Class

    ''' <summary>
    ''' SaveVisitCloseEntry matches VISITDTLSLNO against VRQ_SLNO and PAT_id against PT_NO before it
    ''' inserts a close row.
    ''' </summary>
    Public Class OPVisitCloseDto
        Public Property UserCode As String
        Public Property MHCODE As String
        Public Property IP As String
        Public Property VISITDTLSLNO As Integer
        Public Property APD_DOCDATE As Date
        Public Property PAT_id As String
    End Class
End Namespace
