' Maps each V41 edit-state flag value onto the V69 value of the same name. It is a shared,
' stateless helper that the converters can call to carry an edit flag across.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device
Namespace V41toV69.Common
    Public Class CCommon
        ''' <summary>
        ''' EditFlagの旧→新変換
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV41.Device.Common.CEnumDefine.EEditFlag) As DataObjectV69.Device.Common.CEnumDefine.EEditFlag
            ' The mapping goes by member name and does not rely on the two enums sharing numeric
            ' values. A value outside the seven listed members reaches End Function without a
            ' Return. VB then returns the default of the return type, which is the V69 enum's zero
            ' value.
            Select Case objEditFlag
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function
    End Class
End Namespace
