' Maps each V5211 edit flag to the V31 flag of the same name, so edit state carries across the two
' object models.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211
Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v3
Namespace v5211toV31.Common
Public Class CCommon
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV5211.Device.Common.CEnumDefine.EEditFlag) As DataObjectV31.Device.Common.CEnumDefine.EEditFlag

        ' Seven members are matched by name. A value not listed leaves the Select without a
        ' Return, and the function then yields the V31 enum's default, its zero value.
        Select Case objEditFlag
            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified

                Return DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified

            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended

                Return DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended

            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted

                Return DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted

            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered

                Return DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered

            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.NotRegistered

                Return DataObjectV31.Device.Common.CEnumDefine.EEditFlag.NotRegistered

            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnError

                Return DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnError

            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate

                Return DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate

        End Select
    End Function

End Class
End Namespace
