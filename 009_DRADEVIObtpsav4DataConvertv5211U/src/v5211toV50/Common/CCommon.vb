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
            ' Maps each edit flag by name, not by numeric value. A value not listed here falls out
            ' of the Select, and the function then returns the zero value of the V50 enum.
            Select Case objEditFlag
                Case V5Dev.Common.CEnumDefine.EEditFlag.NewData
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NewData
                Case V5Dev.Common.CEnumDefine.EEditFlag.UnKnown
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.UnKnown
                Case V5Dev.Common.CEnumDefine.EEditFlag.Update
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Update
                Case V5Dev.Common.CEnumDefine.EEditFlag.Delete
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Delete
                Case V5Dev.Common.CEnumDefine.EEditFlag.ManualUpdate
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.ManualUpdate
                Case V5Dev.Common.CEnumDefine.EEditFlag.AutoCompleteCreate
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.AutoCompleteCreate
                Case V5Dev.Common.CEnumDefine.EEditFlag.AutoCompleteUpdate
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.AutoCompleteUpdate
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
            ' Only the exact string "Off" stays off. Any other value, including Nothing, is
            ' treated as printing allowed.
            If "Off".Equals(source) Then
                Return "Off"
            Else
                ' The app option picks the level: True gives "All", and False limits printing to
                ' "BlackOnly".
                If oAppOption.BulkFunctionConvertTrueIsColor Then
                    Return "All"
                Else
                    Return "BlackOnly"
                End If
            End If
        End Function

    End Class
End Namespace
