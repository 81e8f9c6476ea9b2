' Holds shared conversions used by the V5.2-to-V7.2 converters: a mapping between the two
' versions' edit-flag enums, and a normalisation of function-limit strings for monochrome devices.
' Both are stateless Shared functions that map one input value to one output value.
Namespace V521toV72.Common

    ''' <summary>
    ''' 共通データコンバータ項目　コンバータークラス 
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' 編集フラグをV7.2へ変換する
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV521.Device.Common.CEnumDefine.EEditFlag) _
            As DataObjectV72.Device.Common.CEnumDefine.EEditFlag

            ' editFlag is never assigned, so a V5.2 value that matches none of the cases below
            ' returns the V7.2 enum's zero value.
            Dim editFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag
            ' Each listed V5.2 member returns the V7.2 member of the same name, so the mapping
            ' follows member names rather than numeric values.
            Select Case objEditFlag
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return editFlag
        End Function

        ''' <summary>
        ''' FunctionLimitのMonochromeデバイスに対するコンバート
        ''' </summary>
        ''' <param name="source">コンバート元</param>
        ''' <returns>コンバート結果</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertFunctionLimitForMonochrom(ByVal source As String) As String

            ' A Nothing source returns an empty string rather than "Off".
            If source Is Nothing Then Return ""

            ' For example, "BlackOnly" returns "All", "All" and "Off" pass through unchanged, and
            ' any other text such as "ColorOnly" returns "Off". For non-Nothing input the result
            ' is therefore always "All" or "Off".
            Select Case source
                Case "All"
                    Return source
                Case "BlackOnly"
                    Return "All"
                Case "Off"
                    Return source
                Case Else
                    Return "Off"
            End Select

        End Function

    End Class

End Namespace
