Imports DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v4.DataObjectV40

Namespace V66toV40.Common
    Public Class CCommon

        ''' <summary>
        ''' EEditFlagを取得
        ''' </summary>
        ''' <param name="objEditFlag">オブジェクト：EEditFlag</param>
        ''' <returns>EEditFlag</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV66.Device.Common.CEnumDefine.EEditFlag) As DataObjectV40.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Changed
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Changed
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.None
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.None
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.ForceDelete
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.ForceDelete
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.ForceNewLine
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.ForceNewLine
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.DontOverwrite
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.DontOverwrite
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Allocate
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Allocate
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.NotificationError
                    Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotificationError
            End Select
        End Function

    End Class
End Namespace
