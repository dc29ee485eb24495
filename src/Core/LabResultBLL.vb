Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>The lab results' business class of the larger program; the PO approval page only creates it.</summary>
    Public Class LabResultBLL
    End Class

End Namespace
