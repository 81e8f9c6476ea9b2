Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device
Namespace V41toV69.Common
    ''' <summary>
    ''' Shared helpers for mapping enum values between the V41 and V69 models.
    ''' </summary>
    Public Class CCommon
        ''' <summary>
        ''' EditFlagの旧→新変換
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV41.Device.Common.CEnumDefine.EEditFlag) As DataObjectV69.Device.Common.CEnumDefine.EEditFlag
            ' Each V41 edit flag maps to the V69 member of the same name. A value outside these
            ' cases reaches End Function and returns the V69 enum's zero value.
            Select Case objEditFlag
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Add

                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.None

                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.None
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modify

                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modify
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Delete

                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Clear

                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Clear
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Lock

                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Lock
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.UnLock

                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.UnLock
            End Select
        End Function
    End Class
End Namespace
