' Maps a V6.4 edit flag onto the V6.12 edit flag member of the same name, with one case for each
' of the seven flag kinds the V6.4 side defines here.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine

Namespace V64toV612.Common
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

            ' Matching is by member name, not numeric value, so the mapping holds whatever numbers
            ' each enum assigns. A value outside the seven cases reaches End Function without a
            ' Return and yields the V6.12 enum's default (zero) value.
            Select Case objEditFlag
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

#End Region

    End Class
End Namespace
