' Holds shared value mappings for the V72-to-V521 conversion. GetEditFlag translates the
' edit-state enum member by member. ConvertFunctionLimitV72toV521forPrint reduces a print
' restriction string to one of three V521 values, choosing between colour and black-only from an
' application option.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV72

Namespace V72toV521.Common
    ''' <summary>
    ''' 共通
    ''' </summary>
    Public Class CCommon
        ''' <summary>
        ''' 編集フラグの変換
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag) As DataObjectV521.Device.Common.CEnumDefine.EEditFlag

            ' Members are matched by name, not by numeric value, so the two enums may number their
            ' members differently. A value outside these seven cases falls through the Select, and
            ' the function ends without Return, yielding the V521 enum's zero value.
            Select Case objEditFlag
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select


        End Function

        ''' <summary>
        ''' 機能制限の変換
        ''' </summary>
        ''' <param name="source">変換元Object</param>
        ''' <param name="oAppOption">変換元Object</param>
        ''' <returns>変換先の値</returns>
        ''' <remarks>
        ''' Source 返還元の値
        ''' </remarks>
        Public Shared Function ConvertFunctionLimitV72toV521forPrint(ByVal source As String _
                                    , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String

            ' String.Equals is an ordinal, case-sensitive comparison, so only exactly "Off" keeps
            ' printing off; "off", an empty string or Nothing all take the else branch. For
            ' example, "On" gives "BlackOnly" when BulkFunctionConvertTrueIsColor is False and
            ' "All" when it is True.
            If String.Equals(source, "Off") Then
                ConvertFunctionLimitV72toV521forPrint = "Off"
            Else
                ' oAppOption is read only on this path, so it must be non-null whenever source is
                ' not "Off".
                If oAppOption.BulkFunctionConvertTrueIsColor Then
                    ConvertFunctionLimitV72toV521forPrint = "All"
                Else
                    ConvertFunctionLimitV72toV521forPrint = "BlackOnly"
                End If
            End If
        End Function

    End Class
End Namespace
