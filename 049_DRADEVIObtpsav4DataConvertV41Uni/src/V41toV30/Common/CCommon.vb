' Translates a V4.1 edit flag into the V3.0 edit flag of the same member name, using one Select
' Case arm for each of the seven flags handled; the function is shared and keeps no state.
Imports V41 = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common

Namespace V41toV30.Common
    ''' <summary>Support functions of the V4.1 to V3.0 direction.</summary>
    Public Class CCommon

        ''' <summary>Maps each V4.1 edit flag to the V3.0 member of the same name.</summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V41.CEnumDefine.EEditFlag) As V30.CEnumDefine.EEditFlag
            ' A flag outside these seven reaches End Select without a Return, so the function
            ' yields the V3.0 enum's default value, zero.
            Select Case objEditFlag
                Case V41.CEnumDefine.EEditFlag.Modified
                    Return V30.CEnumDefine.EEditFlag.Modified
                Case V41.CEnumDefine.EEditFlag.Appended
                    Return V30.CEnumDefine.EEditFlag.Appended
                Case V41.CEnumDefine.EEditFlag.Deleted
                    Return V30.CEnumDefine.EEditFlag.Deleted
                Case V41.CEnumDefine.EEditFlag.Registered
                    Return V30.CEnumDefine.EEditFlag.Registered
                Case V41.CEnumDefine.EEditFlag.NotRegistered
                    Return V30.CEnumDefine.EEditFlag.NotRegistered
                Case V41.CEnumDefine.EEditFlag.OnError
                    Return V30.CEnumDefine.EEditFlag.OnError
                Case V41.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return V30.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

    End Class
End Namespace
