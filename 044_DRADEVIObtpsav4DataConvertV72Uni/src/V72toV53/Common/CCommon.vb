Namespace V72toV53.Common
    ''' <summary>
    ''' デバイス情報の変換(共通部分)
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon
        ''' <summary>
        ''' EEditFlagの変換
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            ' Each case maps to the member of the same name. Any other value matches no case and
            ' returns the default (zero) value of the older enum.
            Select Case objEditFlag
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Add : Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Copy : Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Copy
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modify : Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modify
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Delete : Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.None : Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.None
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Max : Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Max
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Move : Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Move
            End Select
        End Function

        ''' <summary>
        ''' Only the exact string "Off" stays "Off". Any other value, Nothing included, becomes
        ''' "All" when the option treats enabled as colour, and "BlackOnly" otherwise.
        ''' </summary>
        Public Shared Function ConvertFunctionLimitV72toV53forPrint(ByVal source As String,
                                                       ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
            If "Off".Equals(source) Then
                Return "Off"
            ElseIf oAppOption.BulkFunctionConvertTrueIsColor Then
                Return "All"
            Else
                Return "BlackOnly"
            End If
        End Function
    End Class
End Namespace
