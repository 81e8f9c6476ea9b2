' Provides two stateless shared helpers for V40-to-V41 data. One translates an edit-state enum
' value from the V40 type to the V41 type. The other turns a text setting into a Boolean. The two
' do not depend on each other and can be called in any order.
Imports V40Device = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports V41Device = DRADEVIO.bt.psa.v4.DataObjectV41.Device

Namespace V40toV41.Common
    Public Class CCommon

        ''' <summary>
        ''' 「EditFlag」を取得する
        ''' </summary>
        ''' <param name="objEditFlag">変換元データ</param>
        ''' <returns>EditFlagの値を返す</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V40Device.Common.CEnumDefine.EEditFlag) As V41Device.Common.CEnumDefine.EEditFlag

            'EditFlagを取得する
            Select Case objEditFlag
                ' The seven V40 members each map by name to the V41 member of the same name, so
                ' the result does not rely on equal numeric values; for example, OnError returns
                ' OnError. Any other value falls through without a Return and gives the V41 enum's
                ' default, the value zero.
                Case V40Device.Common.CEnumDefine.EEditFlag.Modified
                    Return V41Device.Common.CEnumDefine.EEditFlag.Modified
                Case V40Device.Common.CEnumDefine.EEditFlag.Appended
                    Return V41Device.Common.CEnumDefine.EEditFlag.Appended
                Case V40Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return V41Device.Common.CEnumDefine.EEditFlag.Deleted
                Case V40Device.Common.CEnumDefine.EEditFlag.Registered
                    Return V41Device.Common.CEnumDefine.EEditFlag.Registered
                Case V40Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return V41Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case V40Device.Common.CEnumDefine.EEditFlag.OnError
                    Return V41Device.Common.CEnumDefine.EEditFlag.OnError
                Case V40Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return V41Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

        ''' <summary>
        ''' 文字列を真偽値に変換
        ''' 空=Falseへ
        ''' </summary>
        ''' <param name="strParam">変換元データ</param>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' The VB = operator treats Nothing as "", so Nothing and an empty string both return
            ' False without calling CBool.
            If (strParam = "") Then
                Return False
            Else
                ' CBool takes True or False text and numbers, so "1" gives True and "0" gives
                ' False; other text throws InvalidCastException.
                Return CBool(strParam)
            End If

        End Function

    End Class
End Namespace
