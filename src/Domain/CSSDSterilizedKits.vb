Namespace Cylaza.Sysatro.CAS.Domain

    ''' <summary>
    ''' One sterilized kit of a process: the item code and the kit's own batch.
    ''' </summary>
    Public Class CSSDSterilizedKits
        Public Property Item As String
        Public Property Batch As String
    End Class

End Namespace
