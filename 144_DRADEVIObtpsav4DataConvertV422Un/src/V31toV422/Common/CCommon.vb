' Holds shared helpers that the v3.1 to v4.22 converters call while copying fields: one maps an
' edit flag between the two versions' enums, and the other turns the string-typed flags of v3.1
' into Booleans.
Option Explicit On 
Option Strict On

Imports System
Imports v3_31PACKAGE = DRADEVIO.bt.psa.v3.DataObjectV31
Imports v442PACKAGE = DRADEVIO.bt.psa.v4.DataObjectV422

Namespace V31toV422.Common
    ''' <summary>
    ''' 共通関数部品クラス
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' 編集フラグ判定処理
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3_31PACKAGE.Device.Common.CEnumDefine.EEditFlag) _
            As v442PACKAGE.Device.Common.CEnumDefine.EEditFlag

            Dim ResultEditFlag As v442PACKAGE.Device.Common.CEnumDefine.EEditFlag

            ' The v3.1 value is cast to the v4.22 enum by its underlying number, so a member
            ' matches only if both enums give it the same value; a value that matches no case
            ' leaves ResultEditFlag at the enum's default zero value.
            Select Case CType(objEditFlag, v442PACKAGE.Device.Common.CEnumDefine.EEditFlag)
                Case v442PACKAGE.Device.Common.CEnumDefine.EEditFlag.Modified
                    ResultEditFlag = v442PACKAGE.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v442PACKAGE.Device.Common.CEnumDefine.EEditFlag.Appended
                    ResultEditFlag = v442PACKAGE.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v442PACKAGE.Device.Common.CEnumDefine.EEditFlag.Deleted
                    ResultEditFlag = v442PACKAGE.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v442PACKAGE.Device.Common.CEnumDefine.EEditFlag.Registered
                    ResultEditFlag = v442PACKAGE.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v442PACKAGE.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    ResultEditFlag = v442PACKAGE.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v442PACKAGE.Device.Common.CEnumDefine.EEditFlag.OnError
                    ResultEditFlag = v442PACKAGE.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v442PACKAGE.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    ResultEditFlag = v442PACKAGE.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return ResultEditFlag

        End Function

        ''' <summary>
        ''' 文字列からブール値への変換関数
        ''' </summary>
        ''' <param name="strParam">文字列(Boolean)</param>
        ''' <returns>True or False</returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' Empty text means False; in VB a Nothing string also compares equal to "", so Nothing
            ' gives False as well.
            If strParam = "" Then
                Return False
            Else
                ' CType accepts "True" or "False" in any letter case, and numeric text, where any
                ' nonzero number gives True and "0" gives False; other text such as "yes" throws
                ' InvalidCastException.
                Return CType(strParam, Boolean)
            End If

        End Function

    End Class

End Namespace
