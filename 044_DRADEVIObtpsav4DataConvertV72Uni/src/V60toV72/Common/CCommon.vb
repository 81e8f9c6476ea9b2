Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine
Namespace V60toV72.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each V60 edit flag to the V72 member of the same name. A value not listed here
        ''' falls through with ret unset, so the V72 enum's zero value is returned, whichever member
        ''' that is.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV60.Device.Common.CEnumDefine.EEditFlag) As DataObjectV72.Device.Common.CEnumDefine.EEditFlag
            Dim ret As DataObjectV72.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Add
                    ret = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Delete
                    ret = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Update
                    ret = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Update
                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.None
                    ret = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.None
                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.NotEdit
                    ret = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NotEdit
                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.AuthError
                    ret = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.AuthError
                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.NotWorkMFP
                    ret = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NotWorkMFP
            End Select

            Return ret
        End Function
    End Class
End Namespace
