' Maps a V6.2 edit flag to the V6.6 enum member of the same name, covering Appended, Deleted and
' Registered.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common

Namespace V62toV66.Common
    ''' <summary>
    ''' [説明]
    ''' Common情報をV6.2からV6.6に変換するクラス
    ''' 
    ''' [特記事項]
    ''' 
    ''' </summary>
    Public Class CCommon
        ''' <summary>
        ''' Each recognised V6.2 flag selects the V6.6 member with the same name. Any other value
        ''' matches no Case, so retunValue keeps its default of zero, and that value is returned.
        ''' </summary>
        Public Shared Function GetEditFlag(objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag _
                               ) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag
            Dim retunValue As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag
            ' The mapping goes by member name, not by numeric value, so it still holds if the two
            ' enums number their members differently.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended
                    retunValue = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted
                    retunValue = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered
                    retunValue = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered
                    retunValue = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered
                    retunValue = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered
                    retunValue = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered
                    retunValue = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select
            Return retunValue
        End Function
    End Class
End Namespace
