' Translates an edit flag from the version 5.5 enum to the version 4.0 enum member of the same
' name, with one case per member.
Imports ConvertFrom = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common
Imports ConvertTo = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common

Namespace V55toV40.Common
    Public Class CCommon
        ''' <summary>
        ''' A value not listed in the cases falls out of the Select, and the function then returns
        ''' the default value of the target enum type.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As ConvertFrom.CEnumDefine.EEditFlag) As ConvertTo.CEnumDefine.EEditFlag
            ' Matching is by member, not by numeric value, so the two enums may number their
            ' members differently.
            Select Case objEditFlag
                Case ConvertFrom.CEnumDefine.EEditFlag.Modified
                    Return ConvertTo.CEnumDefine.EEditFlag.Modified
                Case ConvertFrom.CEnumDefine.EEditFlag.Appended
                    Return ConvertTo.CEnumDefine.EEditFlag.Appended
                Case ConvertFrom.CEnumDefine.EEditFlag.Deleted
                    Return ConvertTo.CEnumDefine.EEditFlag.Deleted
                Case ConvertFrom.CEnumDefine.EEditFlag.Registered
                    Return ConvertTo.CEnumDefine.EEditFlag.Registered
                Case ConvertFrom.CEnumDefine.EEditFlag.NotRegistered
                    Return ConvertTo.CEnumDefine.EEditFlag.NotRegistered
                Case ConvertFrom.CEnumDefine.EEditFlag.OnError
                    Return ConvertTo.CEnumDefine.EEditFlag.OnError
                Case ConvertFrom.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return ConvertTo.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

    End Class
End Namespace
