' Shared helpers for the V34-to-V53 conversion: they map the edit-state enum between the two
' models and turn the string flags of V34 settings into Booleans.
Namespace V34toV53.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps a V34 edit flag to the V53 value of the same name; a value matching no case ends
        ''' the function without a Return, so it yields the V53 enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case Is = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case Is = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case Is = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case Is = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case Is = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case Is = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case Is = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select
        End Function

        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' Visual Basic compares Nothing equal to "", so a missing flag also gives False.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts "True" or "False" in any case and numeric text ("0" gives False,
                ' other numbers True); any other text throws InvalidCastException.
                Return CBool(strParam)
            End If
        End Function

    End Class

End Namespace
