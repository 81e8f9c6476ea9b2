Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine
Namespace V53toV34.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each newer edit flag to the older flag of the same name. A value not listed leaves
        ''' the Select without a Return. The function then returns the default value of the older
        ''' enum, the member equal to zero.
        ''' </summary>
        Public Shared Function GetEditFlag(objEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag) As DataObjectV34.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Add
                    Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Change
                    Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Change
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.DeleteChange
                    Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.DeleteChange
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.DeleteAdd
                    Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.DeleteAdd
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnTimeChange
                    Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnTimeChange
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OffTimeChange
                    Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OffTimeChange

            End Select

        End Function

    End Class
End Namespace
