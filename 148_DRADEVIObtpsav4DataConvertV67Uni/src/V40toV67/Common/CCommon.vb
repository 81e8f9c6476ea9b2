' Shared helpers for the V40-to-V67 conversion: one maps edit flags between the two versions'
' enums, the other turns V40 string flags into Booleans.
Namespace V40toV67.Common
    Public Class CCommon
        ''' <summary>
        ''' 編集モード取得
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag

            ' Each of the seven listed V40 flags maps to the V67 member of the same name. A value
            ' not listed falls through the Select, and the function returns the V67 enum's default
            ' value.
            Select Case objEditFlag
                Case v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function
        ''' <summary>
        ''' V67 objects hold Booleans where V40 held strings, so the converters pass string flags
        ''' through here.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In VB, Nothing compares equal to an empty string, so both a null and an empty flag
            ' give False.
            If strParam = "" Then
                Return False
            Else
                ' Other text uses CType's string-to-Boolean conversion: "True" gives True, "False"
                ' gives False, and numeric text gives False only for zero. Any other text throws
                ' InvalidCastException.
                Return CType(strParam, Boolean)
            End If
        End Function
    End Class
End Namespace
