' Shared helpers for the V34-to-V53 converters: one maps an edit-state enum between the two data
' versions, the other turns setting strings into Boolean values.
Imports V34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V34toV53.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each V34 edit flag to the V53 member of the same name. A value matching none of the
        ''' seven cases falls out of the Select and returns the V53 enum's zero value, the default
        ''' of the return type.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V34.Device.Common.CEnumDefine.EEditFlag) As V53.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case V34.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return V53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case V34.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return V53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case V34.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return V53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case V34.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return V53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case V34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return V53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case V34.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return V53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case V34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return V53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

        ''' <summary>
        ''' 文字列をBoolean型に変換して返します。
        ''' 空白の場合Falseを返します。
        ''' </summary>
        ''' <param name="strParam">文字列</param>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' VB string comparison treats Nothing as equal to "", so both give False. Other text
            ' goes through CBool: True or False in any letter case, or a number where non-zero is
            ' True; anything else throws InvalidCastException.
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

    End Class
End Namespace
