' Shared helpers that translate V66 values into their V52 equivalents. GetEditFlag maps each
' edit-flag member to the V52 member of the same name. ConvertFunctionLimitV66toV52forPrint
' reduces a print limit string to Off, All or BlackOnly, using an application option to choose
' between the last two.
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace V66toV52.Common
    Public Class CCommon

        ''' <summary>
        ''' Seven members map one to one. Any other value falls to Case Else, which returns Nothing,
        ''' and for an enum that means its zero value, so callers cannot tell it apart from a V52
        ''' member whose value is zero.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV66.Device.Common.CEnumDefine.EEditFlag) As DataObjectV52.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Case Else
                    Return Nothing
            End Select
        End Function

        ''' <summary>
        ''' 制限機能設定のV70→V62以前の変換（印刷のみ）
        ''' </summary>
        ''' <param name="source">変換前設定</param>
        ''' <param name="oAppOption">AppOption</param>
        ''' <returns>変換後設定</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertFunctionLimitV66toV52forPrint(ByVal source As String, _
                                                ByVal oAppOption As CAppOption) _
                                                As String

            ' Only the exact string Off keeps printing off, and a Nothing source does not match
            ' it. Any other value becomes All when BulkFunctionConvertTrueIsColor is set and
            ' BlackOnly otherwise; for example, a source of On with the option False yields
            ' BlackOnly.
            If "Off".Equals(source) Then
                Return "Off"
            End If

            If oAppOption.BulkFunctionConvertTrueIsColor Then
                Return "All"
            Else
                Return "BlackOnly"
            End If

        End Function


    End Class
End Namespace
