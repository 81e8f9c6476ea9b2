Namespace Address.Parameter

    ''' <summary>
    ''' Which S/MIME address list an entry belongs to; CEnumConverter.ConvertToString gives the
    ''' AddressType text that the device reports for it.
    ''' </summary>
    Public Enum EAuthoritySerchType
        ProgramKey
    End Enum

End Namespace
