' Maps a V55 edit flag to the V611 edit flag of the same name, one Case per member.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common

Namespace V55toV611.Common
    Public Class CCommon

        ''' <summary>
        ''' Seven members are mapped. A value that matches none of them leaves the Select without a
        ''' Return, so the function yields the V611 enum's default value.
        ''' </summary>
        Public Shared Function GetEditFlag(objEditFlag As DataObjectV55.Device.Common.CEnumDefine.EEditFlag) As DataObjectV611.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Add
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Default
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Default
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Read
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Read
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Restart
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Restart
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Update
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Update
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Write
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Write
            End Select
        End Function

    End Class
End Namespace
