' Shared helpers for the V30-to-V53 converters: one maps an edit-flag enum value across versions,
' and one turns V30 text flags into Booleans.
Namespace V30toV53.Common

Public Class CCommon


    ''' <summary>
    ''' 操作フラグ（修正、新規登録、削除）を変換する
    ''' </summary>
    ''' <param name="objEditFlag"></param>
    ''' <returns></returns>
    Public Shared Function GetEditFlag(ByVal objEditFlag As V3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag

        ' Each of the four V30 flags maps to the V53 flag with the same name. A value matching no
        ' Case falls out of the Select, and the function then returns the V53 enum's default
        ' (zero) value.
        Select Case objEditFlag
            Case V3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                Return V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered

            Case V3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                Return V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified

            Case V3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                Return V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended

            Case V3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case V3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                Return V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
            Case V3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case V3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                Return V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified

        End Select

    End Function

    ''' <summary>
    ''' 「true」「false」を「1」「0」に変換する
    ''' </summary>
    ''' <param name="strParam"></param>
    ''' <returns></returns>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        ' VB string comparison treats Nothing as equal to "", so both a blank and a missing field
        ' give False instead of throwing. Other text goes through CBool: "True"/"False" in any
        ' letter case, or numeric text such as "1" → True and "0" → False. Any other text throws
        ' InvalidCastException.
        If strParam = "" Then
            Return False
        Else
            Return CBool(strParam)
        End If

    End Function

End Class

End Namespace
