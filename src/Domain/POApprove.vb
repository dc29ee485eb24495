Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>One purchase order to approve, with the approving user and the remark.</summary>
    Public Class POApprove
        Public Property POC_SLNO As Integer
        Public Property PO_APPR_USR As String
        Public Property POC_APPREMARK As String
    End Class

End Namespace
