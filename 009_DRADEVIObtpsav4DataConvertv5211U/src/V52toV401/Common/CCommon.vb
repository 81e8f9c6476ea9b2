' Maps an edit flag onto the same member of the same enum type, with one Select Case branch per
' member. For each of the seven listed members, callers get back exactly the value they passed in.
Imports DRADEVIO.BT.PSA.v4.DataObjectV5211

Namespace V52toV401.Common
    Public Class CCommon


        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV5211.Device.Common.CEnumDefine.EEditFlag) As DataObjectV5211.Device.Common.CEnumDefine.EEditFlag

            ' A value that matches none of the cases leaves the Select and reaches End Function
            ' without a Return. The function then yields the enum type's default value, zero.
            Select Case objEditFlag
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate

            End Select

        End Function

    End Class
End Namespace
