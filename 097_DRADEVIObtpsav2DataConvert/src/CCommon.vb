''' <summary>
''' Definitions the converters share.
''' </summary>
Public Class CCommon

    ''' <summary>
    ''' Character width of a Shift-JIS text: single-byte characters only, or holding double-byte
    ''' (DBCS) characters.
    ''' </summary>
    Public Enum ESJIS_DBCS_Flag
        SingleByte
        DoubleByte
    End Enum

End Class
