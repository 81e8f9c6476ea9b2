' Shared helpers for the V322-to-V51 conversion. They map edit-flag enum values member by member
' and turn the string-typed V322 flags into Booleans.
Namespace V322tov51.Common
    Public Class CCommon

        ''' <summary>
        ''' Each of the seven listed V322 flags maps to the V51 member of the same name. A value
        ''' that matches no Case falls out of the Select with no Return, so the function yields the
        ''' V51 enum's default (zero) value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select


        End Function

        ''' <summary>
        ''' An empty string gives False, and so does Nothing, because VB's string "=" treats Nothing
        ''' as equal to "". Any other text goes through CBool: "True" and "False" in any case
        ''' convert, and numeric text converts with "0" giving False and other numbers giving True.
        ''' Any other text throws InvalidCastException.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            If (strParam = "") Then
                Return False
            Else
                Return CBool(strParam)
            End If

        End Function

    End Class
End Namespace
