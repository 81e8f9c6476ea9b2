' Holds helpers shared by the V67-to-V62 converters. One maps edit flags and is called by every
' entry conversion. The other maps the print function-limit setting, with the result depending on
' an application option.
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine

Namespace V67toV62.Common
    Public Class CCommon

        '******************************************************************************
        '
        ' 機能：V67からV62に変換する際のEditFlag変換
        ' 条件：               
        ' 説明：異なるDataObjectのEditFlagを相互に変換するメソッドを提供する
        '
        '******************************************************************************
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV67.Device.Common.CEnumDefine.EEditFlag) As DataObjectV62.Device.Common.CEnumDefine.EEditFlag
            ' Each V67 flag maps to the V62 member of the same name. A value outside these seven
            ' cases matches no branch, so the function returns the V62 enum's default value, zero.
            Select Case objEditFlag
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV62.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV62.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function


        ''' <summary>
        ''' Example: "Off" returns "Off" whatever the options say. Any other value, such as an empty
        ''' string, returns "All" when BulkFunctionConvertTrueIsColor is True and "BlackOnly"
        ''' otherwise.
        ''' </summary>
        Public Shared Function ConvertFunctionLimitV67toV62forPrint(ByVal source As String, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
            ' The comparison is exact and case-sensitive, so "off" falls through to the option
            ' check. A Nothing source also falls through, because Equals returns False for it.
            If ("Off".Equals(source) = True) Then
                Return "Off"
            End If

            If (oAppOption.BulkFunctionConvertTrueIsColor = True) Then
                Return "All"
            End If

            Return "BlackOnly"

        End Function

    End Class
End Namespace
