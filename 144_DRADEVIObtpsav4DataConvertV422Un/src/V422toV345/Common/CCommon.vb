' Translates a V422 edit flag into the V345 flag of the same name, member by member. Because the
' mapping goes by name, the two enums' underlying numbers need not agree.
Imports V422 = DRADEVIO.bt.psa.v4.DataObjectV422.Device
Imports V345 = DRADEVIO.bt.psa.v4.DataObjectV345.Device
Namespace V422toV345.Common
    Public Class CCommon

        ''' <summary>
        ''' A value outside the seven listed cases falls through the Select without a Return. The
        ''' function then yields the V345 enum's default value, zero, rather than raising an error.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V422.Common.CEnumDefine.EEditFlag) As V345.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case V422.Common.CEnumDefine.EEditFlag.Modified
                    Return V345.Common.CEnumDefine.EEditFlag.Modified
                Case V422.Common.CEnumDefine.EEditFlag.Appended
                    Return V345.Common.CEnumDefine.EEditFlag.Appended
                Case V422.Common.CEnumDefine.EEditFlag.Deleted
                    Return V345.Common.CEnumDefine.EEditFlag.Deleted
                Case V422.Common.CEnumDefine.EEditFlag.Registered
                    Return V345.Common.CEnumDefine.EEditFlag.Registered
                Case V422.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return V345.Common.CEnumDefine.EEditFlag.NotRegistered
                Case V422.Common.CEnumDefine.EEditFlag.OnError
                    Return V345.Common.CEnumDefine.EEditFlag.OnError
                Case V422.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return V345.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

    End Class
End Namespace
