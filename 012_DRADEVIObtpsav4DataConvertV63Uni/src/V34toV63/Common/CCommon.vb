' Shared helpers for the version 34 to 63 converters. One maps an edit-state enum value to the
' version 63 value of the same name, and the other turns a text flag into a Boolean. Both keep no
' state, and CAuthSetting calls them for each edit flag and text flag it converts.
Namespace V34toV63.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As DataObjectV63.Device.Common.CEnumDefine.EEditFlag
            ' Values are matched by name, not by number. A value outside the seven listed cases
            ' leaves the Select without a Return, and the function then gives the default (zero)
            ' value of the version 63 enum.
            Select Case objEditFlag
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

#Region "0or1をFalseetTrueに変換します。"
        ''' <summary>
        ''' 0or1をFalseetTrueに変換します。
        ''' </summary>
        ''' <param name="strParam">“0”or“1”</param>
        ''' <returns>変換結果False or True</returns>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' VB's string = treats Nothing as equal to "", so both Nothing and empty text give
            ' False. Otherwise CBool parses the text: "1" gives True, "0" gives False, "True" and
            ' "False" are also accepted, and non-numeric other text throws InvalidCastException.
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function
#End Region


    End Class
End Namespace
