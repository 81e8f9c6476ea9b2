Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device

Namespace V67toV72.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each V67 edit flag to the V72 member of the same name. An unlisted value matches no
        ''' Case, so the result stays at the V72 enum's zero value. Add a Case here whenever V67
        ''' gains a flag.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As DataObjectV72.Device.Common.CEnumDefine.EEditFlag
            Dim RetflagNo As DataObjectV72.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.New
                    RetflagNo = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.New
                Case CEnumDefine.EEditFlag.None
                    RetflagNo = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.None
                Case CEnumDefine.EEditFlag.Delete
                    RetflagNo = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Delete
                Case CEnumDefine.EEditFlag.Edit
                    RetflagNo = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Edit
                Case CEnumDefine.EEditFlag.ManualReload
                    RetflagNo = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.ManualReload
                Case CEnumDefine.EEditFlag.MergeDeviceToUnity
                    RetflagNo = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.MergeDeviceToUnity
                Case CEnumDefine.EEditFlag.MergeUnityToDevice

                    RetflagNo = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.MergeUnityToDevice
            End Select
            Return RetflagNo
        End Function

    End Class
End Namespace
