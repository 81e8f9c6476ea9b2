' Shared helpers for mapping V74 values to their V70 forms. One maps the edit-state enum member by
' member; the other maps a print function-limit string according to the color setting in the
' application option. Both are stateless and can be called in any order.
Option Strict On
Option Explicit On
Option Infer On

Namespace V74toV70.Common

    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag

            Dim EditFlag As DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag

            ' Each of the seven listed V74 members maps to the V70 member of the same name. Any
            ' other value falls through and returns the unassigned local, which holds the V70
            ' enum's default value.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select


            Return EditFlag

        End Function

        Public Shared Function ConvertFunctionLimitV74toV70forPrint(ByVal source As String, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
            ''Read時には、UnityV74から、EnumがOff,All,BlackOnlyのいずれかとして取得したものを、
            ''UnityV70に合わせて、Enumを以下の通りに変換する。
            ''EnumがOffの場合、Off
            ''EnumがAllの場合、（オプションがカラー機の場合、）All
            ''EnumがBlackOnlyの場合、（オプションがカラー機の場合、）BlackOnly
            ''EnumがAllの場合（オプションがモノクロ機の場合、）もしくは、BlackOnlyの場合（オプションがモノクロ機の場合）, BlackOnly

            Dim returnEnum As String

            ' String.Equals makes the match exact and case-sensitive: only "Off" returns "Off",
            ' while "off" or Nothing is handled like any other non-Off value.
            If ("Off".Equals(source)) Then
                returnEnum = "Off"
                Return returnEnum
            End If

            ' On a color setting, any value other than "BlackOnly" becomes "All", for example
            ' "All" or an unknown string. On a monochrome setting, every non-Off value, such as
            ' "All", becomes "BlackOnly". oAppOption is read only after the Off check, so it is
            ' not touched when source is "Off".
            If (oAppOption.BulkFunctionConvertTrueIsColor) Then
                If ("BlackOnly".Equals(source)) Then
                    returnEnum = "BlackOnly"
                    Return returnEnum
                End If
                returnEnum = "All"
                Return returnEnum
            Else
                returnEnum = "BlackOnly"
                Return returnEnum
            End If

        End Function

    End Class

End Namespace
