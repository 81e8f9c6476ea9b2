' Holds shared helpers for the V612 to V74 conversion. GetEditFlag translates a record's edit
' status from the V612 enumeration to the V74 one.
Imports DataObjectV74 = DRADEVIO.bt.psa.v4.DataObjectV74
Imports DataObjectV612 = DRADEVIO.bt.psa.v4.DataObjectV612
Namespace V612toV74.Common

	''' <summary>
	''' 機器設定情報の型定義クラス
	''' </summary>
	''' <remarks></remarks>
    Public Class CCommon

#Region "　■　変換処理　■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■"

#Region "ユーザー認証設定-Track属性"
        ''' <summary>
        ''' Maps each of the seven listed V612 flags to the V74 member of the same name, so Deleted
        ''' stays Deleted. A value outside these cases matches no branch and the function ends
        ''' without Return. In VB this yields the default of the return type, the enum value zero.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV612.Device.Common.CEnumDefine.EEditFlag) As DataObjectV74.Device.Common.CEnumDefine.EEditFlag

            ' Matching is by member, not by numeric value, so the two enumerations may number
            ' their members differently.
            Select Case objEditFlag
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

#End Region

#End Region

    End Class

End Namespace
