' Shared helpers for the V30-to-V41 converters. GetEditFlag maps a V30 edit flag to the V41 flag
' of the same name, and ChengeBoolean turns the string flags of V30 objects into Booleans, as
' CAuthSetting does for each on/off setting.
Imports DRADEVIO.bt.psa.v3

Namespace V30toV41.Common
    Public Class CCommon

#Region "メソッド"
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV30.Device.Common.CEnumDefine.EEditFlag) _
         As DataObjectV41.Device.Common.CEnumDefine.EEditFlag
            ' Select Case takes the first matching case. A value matching none falls out of the
            ' Select, and the function then returns the V41 enum's default zero value.
            Select Case objEditFlag
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select
        End Function

        ''' <summary>
        ''' 文字列をBoolean値に変更する
        ''' </summary>
        ''' <param name="strParam">null /True/False</param>
        ''' <returns>True/False</returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            'null
            If strParam = "" Then
                ' VB string equality treats Nothing as equal to "", so both Nothing and an empty
                ' string give False here.
                Return False
            End If

            ' CBool parses "True"/"False" ignoring case, and numeric text such as "0" (False) or
            ' "1" (True); other text such as "yes" throws InvalidCastException.
            Return CBool(strParam)

        End Function
#End Region

    End Class
End Namespace
