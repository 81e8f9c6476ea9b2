''' <summary>
''' Text forms of this version's enums, as the device's XML writes them.
''' </summary>
Public Class CEnumConverter

    ''' <summary>
    ''' The member's name, e.g. "ProgramKey" for EAuthoritySerchType.ProgramKey.
    ''' </summary>
    Public Shared Function ConvertToString(ByVal value As [Enum]) As String
        Return value.ToString()
    End Function

End Class
