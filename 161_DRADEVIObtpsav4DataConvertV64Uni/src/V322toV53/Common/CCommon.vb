' Holds shared helpers for the V322-to-V53 converters. One maps the V322 edit-flag enum to the V53
' enum, and the other turns the string flags stored in V322 data into Booleans. Both are stateless
' Shared functions, so they can be called in any order. CAuthSetting calls them for its flag
' fields.
Option Strict On
Option Explicit On

Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports V322 = DRADEVIO.bt.psa.v4.DataObjectV322

Namespace V322toV53.Common
    ''' ------------------------------------------------------------------------------------------------
    ''' <summary>
    '''     Common項目を変換する機能を提供するクラス
    ''' </summary>
    ''' ------------------------------------------------------------------------------------------------
    Public Class CCommon

        ''' ------------------------------------------------------------------------------------------------
        ''' <summary>
        '''     EditFlag項目の変換を行います
        ''' </summary>
        ''' <param name="objEditFlag">変換元の値</param>
        ''' <returns>変換後の値を返します</returns>
        ''' ------------------------------------------------------------------------------------------------
        Public Shared Function GetEditFlag(ByVal objEditFlag As V322.Device.Common.CEnumDefine.EEditFlag) As V53.Device.Common.CEnumDefine.EEditFlag
            ' If objEditFlag matches no Case, this local keeps its default, the enum member with
            ' value zero, and that value is returned.
            Dim enmEditFlag As V53.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case (V322.Device.Common.CEnumDefine.EEditFlag.Registered)
                    enmEditFlag = V53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case (V322.Device.Common.CEnumDefine.EEditFlag.Registered)
                    enmEditFlag = V53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case (V322.Device.Common.CEnumDefine.EEditFlag.Registered)
                    enmEditFlag = V53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case (V322.Device.Common.CEnumDefine.EEditFlag.Registered)
                    enmEditFlag = V53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case (V322.Device.Common.CEnumDefine.EEditFlag.Registered)
                    enmEditFlag = V53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case (V322.Device.Common.CEnumDefine.EEditFlag.Registered)
                    enmEditFlag = V53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case (V322.Device.Common.CEnumDefine.EEditFlag.Registered)
                    enmEditFlag = V53.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select

            Return enmEditFlag
        End Function

        ''' ------------------------------------------------------------------------------------------------
        ''' <summary>
        '''     文字の論理値への変換を行います
        ''' </summary>
        ''' <param name="strParam">変換元の文字</param>
        ''' <returns>変換後の論理値を返します</returns>
        ''' ------------------------------------------------------------------------------------------------
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' In VB, comparing Nothing with "" using = gives True, so both Nothing and an empty
            ' string return False here and never reach CBool.
            If (strParam = "") Then
                Return False
            End If
            ' CBool reads "True" or "False" in any letter case, and also numeric text, where "0"
            ' gives False and "1" or "-1" gives True. Any other text throws InvalidCastException,
            ' so callers must pass only such values or an empty string.
            Return CBool(strParam)
        End Function
    End Class
End Namespace
