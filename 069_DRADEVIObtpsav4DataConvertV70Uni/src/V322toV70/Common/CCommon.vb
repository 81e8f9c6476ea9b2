' Maps V322 device data values to their V70 forms for the conversion classes. GetEditFlag
' translates edit-flag enum members one to one by name, and ChengeBoolean turns the V322 string
' flags into V70 Booleans.
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine

Namespace V322toV70.Common

    Public Class CCommon
        ''' <summary>
        ''' Each listed V322 member returns the V70 member of the same name. Any other value falls
        ''' through to enmValue, which is never assigned, so the V70 enum's default value is
        ''' returned.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As EEditFlag
            Dim enmValue As EEditFlag
            Select Case objEditFlag
                Case v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return EEditFlag.Modified
                Case v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return EEditFlag.Appended
                Case v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return EEditFlag.Deleted
                Case v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return EEditFlag.Registered
                Case v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return EEditFlag.NotRegistered
                Case v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return EEditFlag.OnError
                Case v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return EEditFlag.OnErrorDuplicate
            End Select

            Return enmValue


        End Function

        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In Visual Basic a Nothing string also compares equal to "", so both null and empty
            ' input return Nothing, which as a Boolean is False.
            If strParam = "" Then
                Return Nothing
            Else
                ' CBool accepts "True" or "False" in any letter case and numeric text (nonzero
                ' gives True, "0" gives False); any other text raises an InvalidCastException.
                Return CBool(strParam)
            End If

        End Function
    End Class

End Namespace
