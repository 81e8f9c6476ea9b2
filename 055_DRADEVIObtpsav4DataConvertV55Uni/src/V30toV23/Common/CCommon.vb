Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V30toV23.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps the V30 edit flag to V23 by member name, not by numeric value, so the two enums may
        ''' number their members differently.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As DataObjectV23.Device.Common.CEnumDefine.EEditFlag
            Dim defaultEditFlag As DataObjectV23.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Add
                    Return DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modify
                    Return DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modify
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Disable
                    Return DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Disable
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Remove
                    Return DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Remove
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Enable
                    Return DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Enable
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Unknown
                    Return DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Unknown
            End Select
            ' Any value not matched above falls through to this uninitialized local, which is the
            ' zero value of the V23 enum.
            Return defaultEditFlag
        End Function
    End Class
End Namespace
