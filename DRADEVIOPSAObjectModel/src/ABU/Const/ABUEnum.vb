Namespace ABU.[Const]

    ''' <summary>
    ''' Enumerations of the first-version address book.
    ''' </summary>
    Public Class ABUEnum

        ''' <summary>
        ''' Function group a group or program key sends with.
        ''' </summary>
        Public Enum ESendGroup
            None = 0
            Scan = 1
            Fax = 2
            Delete = 3
        End Enum

    End Class

End Namespace
