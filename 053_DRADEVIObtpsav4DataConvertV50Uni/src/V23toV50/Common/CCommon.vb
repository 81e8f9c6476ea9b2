' Shared helpers for the V23 to V50 conversion. They map the edit-state enum between versions and
' turn setting strings into Booleans.
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device

Namespace V23toV50.Common
Public Class CCommon

    ''' <summary>
    ''' Maps each listed V23 edit flag to the V50 member of the same name. Any other value falls
    ''' through and returns the default, zero-valued V50 enum member.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag

        ' Left unassigned, so it holds the enum's zero value when no Case matches.
        Dim objEdit As v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                Return v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                Return v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                Return v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                Return v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnError
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

        Return objEdit

    End Function

    ''' <summary>
    ''' Converts a setting string to Boolean. An empty string gives False, and so does Nothing,
    ''' because VB string equality treats Nothing as "".
    ''' </summary>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        Dim blCheck As Boolean

        If strParam = "" Then
            blCheck = False
        Else

            ' CBool accepts "True" or "False" in any letter case and numeric text, where "0" gives
            ' False and "1" gives True. Other text such as "abc" throws InvalidCastException.
            blCheck = CBool(strParam)

        End If

        Return blCheck

    End Function

End Class
End Namespace
