' Holds shared helpers for V40 to V322 conversion: mapping an edit flag enum value across the two
' models, and turning text into a Boolean.
Option Strict Off
Option Explicit On

Imports V40Common = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports V322Common = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common

Namespace V40toV322.Common
''' <summary>
''' データ共通処理
''' </summary>
''' <remarks></remarks>
Public Class CCommon
    ''' <summary>
    ''' 編集フラグの属性を変換
    ''' </summary>
    ''' <param name="objEditFlag">変換元オブジェクト</param>
    ''' <returns>変換先オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As V40Common.CEnumDefine.EEditFlag) As V322Common.CEnumDefine.EEditFlag

        ' Maps by member name, so the result does not depend on the two EEditFlag enums using the
        ' same numbers. A V40 value matching none of the seven cases falls out of the Select, and
        ' the function returns the V322 enum's default, zero value.
        Select Case objEditFlag
            Case V40Common.CEnumDefine.EEditFlag.Modified
                Return V322Common.CEnumDefine.EEditFlag.Modified
            Case V40Common.CEnumDefine.EEditFlag.Appended
                Return V322Common.CEnumDefine.EEditFlag.Appended
            Case V40Common.CEnumDefine.EEditFlag.Deleted
                Return V322Common.CEnumDefine.EEditFlag.Deleted
            Case V40Common.CEnumDefine.EEditFlag.Registered
                Return V322Common.CEnumDefine.EEditFlag.Registered
            Case V40Common.CEnumDefine.EEditFlag.NotRegistered
                Return V322Common.CEnumDefine.EEditFlag.NotRegistered
            Case V40Common.CEnumDefine.EEditFlag.OnError
                Return V322Common.CEnumDefine.EEditFlag.OnError
            Case V40Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return V322Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

    End Function
    ''' <summary>
    ''' 文字列をBooleanに変換する
    ''' </summary>
    ''' <param name="strParam">文字列</param>
    ''' <returns>変換後オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        ' In Visual Basic, a Nothing string also compares equal to "", so both give False without
        ' reaching CBool.
        If strParam = "" Then
            Return False
        Else
            ' CBool accepts True or False in any case and numeric text, so "0" gives False and
            ' "-1" gives True; any other text raises InvalidCastException.
            Return CBool(strParam)
        End If

    End Function

End Class
End Namespace
