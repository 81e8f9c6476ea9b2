' Shared helpers that map small values from V66 to V50: the edit flag enum member by member, and a
' print function limit string reduced to one of three V50 values.
Imports V66 = DRADEVIO.bt.psa.v4.DataObjectV66
Imports V50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.DataObjectV66
Namespace V66toV50.Common
    Public Class CCommon
        ''' <summary>
        ''' 編集フラグ
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V66.Device.Common.CEnumDefine.EEditFlag) As V50.Device.Common.CEnumDefine.EEditFlag
            ' Each V66 flag maps to the V50 member of the same name; any other value reaches Case
            ' Else, where Nothing becomes the default (zero) value of the V50 enum.
            Select Case objEditFlag
                Case V66.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return V50.Device.Common.CEnumDefine.EEditFlag.Modified
                Case V66.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return V50.Device.Common.CEnumDefine.EEditFlag.Appended
                Case V66.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return V50.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case V66.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return V50.Device.Common.CEnumDefine.EEditFlag.Registered
                Case V66.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return V50.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case V66.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return V50.Device.Common.CEnumDefine.EEditFlag.OnError
                Case V66.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return V50.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Case Else
                    Return Nothing
            End Select
        End Function

        ''' <summary>プリント機能制限を変換する</summary>
        ''' <param name="source">変換情報</param>
        ''' <param name="oAppOption">BulkFunctionConvertTrueIsColor[True:参照文字列はカラー</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertFunctionLimitV66toV50forPrint(ByVal source As String, ByVal oAppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
            'V66
            'Off
            'BlackOnly
            'All
            'V50
            'Off
            'BlackOnly
            'All
            'Color
            If ("Off").Equals(source) Then Return "Off"
            ' Reached for anything other than "Off", including Nothing: the option alone decides
            ' the result, so True turns both V66 "BlackOnly" and "All" into "All", and False turns
            ' both into "BlackOnly".
            If oAppOption.BulkFunctionConvertTrueIsColor Then Return "All"
            Return "BlackOnly"
        End Function
    End Class
End Namespace
