' Shared helpers for the V32-to-V60 converters. One maps a V32 edit-flag enum value to the V60
' member of the same name. The other turns the string flags of the V32 model into V60 Booleans.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common

Namespace V32toV60.Common
    Public Class CCommon
        ''' <summary>
        ''' V32からのEditFlagを取得する
        ''' </summary>
        ''' <param name="objEditFlag">V32のEditFlag</param>
        ''' <returns>V60のEditFlag</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) _
                      As v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag

            ' Only Appended, Registered, Modified and Deleted are mapped. A value that matches no
            ' case leaves the function without a Return, so it yields the default V60 enum value,
            ' numeric zero.
            Select Case objEditFlag
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Deleted
            End Select

        End Function

        ''' <summary>
        ''' V32からの文字列をBooleanへ変換する
        ''' </summary>
        ''' <param name="strParam">V32の文字列</param>
        ''' <returns>V60のBoolean</returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' In Visual Basic both an empty string and Nothing compare equal to "", so either one
            ' returns False without reaching the conversion.
            If strParam = "" Then
                Return False
            End If

            ' Visual Basic's string-to-Boolean conversion accepts "True" or "False" in any letter
            ' case, and numeric text such as "0" (False) or "1" (True). Any other text throws
            ' InvalidCastException.
            Return CType(strParam, Boolean)

        End Function

    End Class
End Namespace
