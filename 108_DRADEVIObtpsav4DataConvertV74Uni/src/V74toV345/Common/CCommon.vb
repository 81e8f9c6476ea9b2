' Translates V74 edit-flag values into the V345 edit-flag enum so an item's edit state carries
' over through the conversion.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common

Namespace V74toV345.Common
    Public Class CCommon

        ''' <summary>
        ''' 編集フラグを返します
        ''' </summary>
        ''' <param name="objEditFlag">編集フラグ</param>
        ''' <returns>編集状態</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag

            ' Each of the seven known V74 flags maps to the V345 member of the same name; any
            ' other value reaches the end of the function without a Return, so VB returns the V345
            ' enum's default value, zero.
            Select Case objEditFlag
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return CEnumDefine.EEditFlag.Modified
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return CEnumDefine.EEditFlag.Appended
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return CEnumDefine.EEditFlag.Deleted
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return CEnumDefine.EEditFlag.Registered
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return CEnumDefine.EEditFlag.OnError
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

    End Class
End Namespace
