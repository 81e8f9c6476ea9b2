Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common
Namespace V511stoV66.Common
    Public Class CCommon
        ''' <summary>
        ''' Get Edit Flag Information
        ''' </summary>
        ''' <param name="objEditFlag">V511s edit flag</param>
        ''' <returns>V66 edit flag</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As DataObjectV66.Device.Common.CEnumDefine.EEditFlag
            ' Maps each V511s edit flag to its V66 counterpart. The three sync-related flags get
            ' new names: CLEARREG becomes synchronize, SEND becomes synchronize_send and RECEIVE
            ' becomes synchronize_receive.
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.EDIT : Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Edit
                Case CEnumDefine.EEditFlag.NOEDIT : Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.NoEdit
                Case CEnumDefine.EEditFlag.DELETE : Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Delete
                Case CEnumDefine.EEditFlag.CLEARREG : Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.synchronize
                Case CEnumDefine.EEditFlag.SEND : Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.synchronize_send
                Case CEnumDefine.EEditFlag.RECEIVE : Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.synchronize_receive
                Case CEnumDefine.EEditFlag.ADD : Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Add
            End Select
        End Function
    End Class
End Namespace
