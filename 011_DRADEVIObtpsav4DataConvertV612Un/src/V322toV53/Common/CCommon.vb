' Shared helpers for the V322-to-V53 conversion. One maps edit flags between the two enum
' versions. The other turns the text flags kept by V322 into the Booleans that V53 uses.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device
Imports DataObjectV53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports Device = DRADEVIO.bt.psa.v4.DataObjectV322.Device
Imports DeviceV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device


Namespace V322toV53.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each V322 edit flag to the V53 member of the same name; any value outside these
        ''' seven cases falls through, and the function returns the V53 enum's default value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As Device.Common.CEnumDefine.EEditFlag) As DeviceV53.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DeviceV53.Common.CEnumDefine.EEditFlag.Modified
                Case Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DeviceV53.Common.CEnumDefine.EEditFlag.Appended
                Case Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DeviceV53.Common.CEnumDefine.EEditFlag.Deleted
                Case Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DeviceV53.Common.CEnumDefine.EEditFlag.Registered
                Case Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DeviceV53.Common.CEnumDefine.EEditFlag.NotRegistered
                Case Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DeviceV53.Common.CEnumDefine.EEditFlag.OnError
                Case Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DeviceV53.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In VB both "" and Nothing compare equal to "", so both give False. Other text goes
            ' through CBool: "True" gives True, and text that CBool cannot read throws
            ' InvalidCastException.
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

    End Class
End Namespace
