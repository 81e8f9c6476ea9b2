Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine

Namespace V64toV612.Common
    ''' <summary>
    ''' Shared helpers that map V64 enum values to their V612 counterparts.
    ''' </summary>
    Public Class CCommon

#Region "Deice area"

        ''' <summary>
        ''' 編集フラグを変換する
        ''' </summary>
        ''' <param name="objEditFlag">入力値</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag) _
                                        As DataObjectV612.Device.Common.CEnumDefine.EEditFlag

            ' Mapping is by member name, so the two enums may use different numeric values. A
            ' value not listed here falls out of the Select, and the function then returns the
            ' V612 enum's zero value.
            Select Case objEditFlag

                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Add
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Add

                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Default
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Default

                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Delete

                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.DeviceEnable
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.DeviceEnable

                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.IdNotFound
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.IdNotFound

                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modify
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modify

                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.NotEffective
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.NotEffective

            End Select

        End Function

#End Region

    End Class
End Namespace
