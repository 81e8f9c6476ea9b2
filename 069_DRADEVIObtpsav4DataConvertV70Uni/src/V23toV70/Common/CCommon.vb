' Holds two small helpers for V23-to-V70 conversion: an edit-flag enum mapper and a
' string-to-Boolean conversion that treats an empty string as False.
Imports DRADEVIO.bt.psa
Imports DataObjectV23_Device = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DataObjectV70_Device = DRADEVIO.bt.psa.v4.DataObjectV70.Device

Namespace V23toV70.Common
    Public Class CCommon
        ''' <summary>
        ''' Each of the seven listed V23 flags maps to the V70 member of the same name. Any other
        ''' value falls through the Select and returns rtnFlag, which is never assigned and so holds
        ''' the V70 enum's default value of zero.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV23_Device.Common.CEnumDefine.EEditFlag) As DataObjectV70_Device.Common.CEnumDefine.EEditFlag
            Dim rtnFlag As DataObjectV70_Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV23_Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV70_Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV23_Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV70_Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV23_Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV70_Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV23_Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV70_Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV23_Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV70_Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV23_Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV70_Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV23_Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV70_Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return rtnFlag
        End Function
        ''' <summary>
        ''' In Visual Basic a Nothing string compares equal to "", so Nothing also yields False.
        ''' Other text goes to CBool: "True" and "false" parse in any case, and numbers give True
        ''' unless they are zero ("1" is True, "0" is False). Text such as "yes" throws
        ''' InvalidCastException.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return CBool(False)
            Else
                Return CBool(strParam)
            End If
        End Function
    End Class
End Namespace
