' Maps V5211 shared values to their V50 counterparts. The edit state enum is mapped member by
' member, and the print function limit string is mapped according to an application option.
Imports V5Dev = DRADEVIO.bt.psa.v4.DataObjectV5211.Device

Namespace v5211toV50.Common
    ''' <summary>
    ''' 共用定数を変換するクラスを提供します
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' Enum:編集状態
        ''' </summary>
        ''' <param name="objEditFlag">変換元定数値</param>
        ''' <returns>変換後定数値</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V5Dev.Common.CEnumDefine.EEditFlag) As DataObjectV50.Device.Common.CEnumDefine.EEditFlag
            ' Each listed member maps to the V50 member of the same name. Any other value falls
            ' out of the Select, and the function then returns the enum's default zero value.
            Select Case objEditFlag
                Case V5Dev.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                Case V5Dev.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
                Case V5Dev.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case V5Dev.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                Case V5Dev.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case V5Dev.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnError
                Case V5Dev.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

        ''' <summary>
        ''' v5211ではchange params
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertFunctionLimitv5211toV50forPrint(ByVal source As String, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
            ' The check is an exact, case-sensitive match, so only "Off" stays "Off". Anything
            ' else, including Nothing or "off", counts as enabled.
            If "Off".Equals(source) Then
                Return "Off"
            Else
                ' For an enabled value such as "On", BulkFunctionConvertTrueIsColor set to True
                ' gives "All" and False gives "BlackOnly".
                If oAppOption.BulkFunctionConvertTrueIsColor Then
                    Return "All"
                Else
                    Return "BlackOnly"
                End If
            End If
        End Function

    End Class
End Namespace
