' Shared helpers for moving V30 values into V67 form: one maps the edit-state enumeration member
' by member, and one turns textual flags into Booleans.
Option Strict On
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common

Namespace V30toV67.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each V30 edit flag to the V67 member of the same name. Any value outside the seven
        ''' cases reaches the end without a Return and yields the V67 enum's default (zero) value.
        ''' </summary>
        Public Shared Function GetEditFlag(objEditFlag As CEnumDefine.EEditFlag) As DataObjectV67.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                Case CEnumDefine.EEditFlag.Appended
                    Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
                Case CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case CEnumDefine.EEditFlag.Registered
                    Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                Case CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case CEnumDefine.EEditFlag.OnError
                    Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
                Case CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

        Public Shared Function ChengeBoolean(strParam As String) As Boolean

            ' VB string equality treats Nothing as equal to String.Empty, so a missing or empty
            ' string gives False. Otherwise CBool accepts "True" or "False" in any case, or a
            ' number, and throws InvalidCastException for other text.
            If strParam = String.Empty Then
                Return False
            Else
                Return CBool(strParam)
            End If

        End Function

    End Class
End Namespace
