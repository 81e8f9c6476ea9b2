' Holds two helpers for V23-to-V401 conversion: one maps edit-state enum values, the other turns
' setting strings into Booleans. Both are stateless and shared.
Imports System
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4

Namespace V23toV401.Common
Public Class CCommon

    ''' <summary>
    ''' EditFlagの変換を行うEditFlag
    ''' </summary>
    ''' <param name="objEditFlag">[in] EditFlag</param>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DataObjectV401.Device.Common.CEnumDefine.EEditFlag
        Dim objResult As DataObjectV401.Device.Common.CEnumDefine.EEditFlag

        ' Each V23 edit flag maps to the V401 member of the same name, returned at once. A value
        ' matching no case leaves the loop and returns objResult without it ever having been
        ' assigned, which is the enum's zero value.
        Select Case objEditFlag
            Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                objResult = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended

                objResult = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified

                objResult = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted

                objResult = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered

                objResult = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered

                objResult = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered

                objResult = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
        End Select

        Return (objResult)

    End Function

    ''' <summary>
    ''' Turns a setting string into a Boolean.
    ''' </summary>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' An empty string gives False without calling CBool. Nothing also compares equal to "" in
        ' VB, so it gives False too.
        If strParam = "" Then
            Return (False)
        Else
            ' CBool accepts "True" or "False" in any case, or a number, so "0" gives False and "1"
            ' or "-5" gives True. Any other text throws InvalidCastException.
            Return (CBool(strParam))
        End If

    End Function

End Class
End Namespace
