' Shared helpers for V322-to-V401 conversion. One maps edit-state flags between the two enum
' versions, and one turns a string into a Boolean, treating an empty string as False.
Imports V322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401

Namespace V322toV401.Common
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As V322.Device.Common.CEnumDefine.EEditFlag _
                                 ) As V401.Device.Common.CEnumDefine.EEditFlag

            ' Each V322 flag maps to the V401 flag of the same name. Any other value reaches End
            ' Function, which returns the V401 enum's zero value, the VB default for a function
            ' that ends without a Return.
            Select Case objEditFlag
                Case V322.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return V401.Device.Common.CEnumDefine.EEditFlag.Modified
                Case V322.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return V401.Device.Common.CEnumDefine.EEditFlag.Appended
                Case V322.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return V401.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case V322.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return V401.Device.Common.CEnumDefine.EEditFlag.Registered
                Case V322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return V401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case V322.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return V401.Device.Common.CEnumDefine.EEditFlag.OnError
                Case V322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return V401.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

        Public Shared Function ChengeBoolean(ByVal strParam As String _
                                 ) As Boolean

            ' In VB, a Nothing string also compares equal to "" here, so null input returns False
            ' too.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts "True" or "False" in any case and numeric text, so "0" gives False
                ' and "-1" gives True. Other text throws an InvalidCastException.
                Return CBool(strParam)
            End If

        End Function
    End Class

End Namespace
