' Shared helpers for the V3.1-to-V6.0 converters. One maps V3.1 edit flags onto the V6.0 enum
' members of the same name, and the other turns V3.1 string flags into Booleans.
Imports v4 = DRADEVIO.bt.psa.v4

Namespace V31toV60.Common

    ''' <summary>
    ''' 共通処理クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

#Region "Method - Published Method"

        ''' <summary>
        ''' Maps Modified, Registered, Appended and Deleted to their V6.0 counterparts. A value that
        ''' matches no Case leaves the Select without a Return, so the function yields the V6.0
        ''' enum's default value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag _
            ) As v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag
            Select Case (objEditFlag)
                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select
        End Function


        ''' <summary>
        ''' ブーリアンチェックメソッド
        ''' </summary>
        ''' <param name="strParam">文字列</param>
        ''' <returns>True/False</returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' VB compares a Nothing string as equal to "", so both empty and Nothing input return
            ' False without reaching CBool.
            If strParam = "" Then
                Return False
            End If

            ' CBool accepts "True" or "False" in any letter case, and numeric text where "0" gives
            ' False and any other number gives True. Any other text throws InvalidCastException.
            Return CBool(strParam)

        End Function

#End Region


    End Class
End Namespace
