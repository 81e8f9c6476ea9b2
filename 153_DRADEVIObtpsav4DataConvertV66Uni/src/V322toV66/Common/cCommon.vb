' Translates V322 device values into their V66 equivalents for the converters. An edit-flag enum
' is mapped member by member, and a string setting becomes a Boolean, with empty text read as
' False.
Imports V66Common = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Imports V322 = DRADEVIO.bt.psa.v4.DataObjectV322


Namespace V322toV66.Common
    Public Class CCommon

        ''' <summary>
        ''' EditFlagを共通へ変換
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V322.Device.Common.CEnumDefine.EEditFlag) As V66Common.CEnumDefine.EEditFlag
            ' Each listed V322 flag returns the V66 member of the same name. A value that matches
            ' no case leaves the Select, and the function then returns the default (zero) value of
            ' the V66 enum.
            Select Case objEditFlag
                Case V322.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return V66Common.CEnumDefine.EEditFlag.Modified
                Case V322.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return V66Common.CEnumDefine.EEditFlag.Appended
                Case V322.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return V66Common.CEnumDefine.EEditFlag.Deleted
                Case V322.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return V66Common.CEnumDefine.EEditFlag.Registered
                Case V322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return V66Common.CEnumDefine.EEditFlag.NotRegistered
                Case V322.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return V66Common.CEnumDefine.EEditFlag.OnError
                Case V322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return V66Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

        ''' <summary>
        ''' strParamがEmptyな場合はFalseを返す
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In Visual Basic a Nothing string also equals "", so both null and empty input return
            ' False and never reach the conversion.
            If strParam = "" Then
                Return False
            End If
            ' Text such as "True" or "false", or a number (non-zero gives True), converts. Any
            ' other text throws InvalidCastException.
            Return CType(strParam, Boolean)
        End Function

    End Class
End Namespace
