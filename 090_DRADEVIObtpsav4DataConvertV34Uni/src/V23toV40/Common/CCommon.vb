' Shared helpers for the V2.3-to-V4.0 conversion: mapping an edit-state flag between the two enum
' versions, and turning a settings string into a Boolean.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports testTarget = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine


Namespace V23toV40.Common
    Public Class CCommon
        ''' <summary>編集区分の変換</summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag
            ' Each V2.3 flag maps to the V4.0 member of the same name. A value matching no case
            ' leaves retValue at its default, the enum's zero value, which is then returned.
            Dim retValue As testTarget.EEditFlag
            Select Case objEditFlag
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                    retValue = testTarget.EEditFlag.Deleted
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    retValue = testTarget.EEditFlag.Registered
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                    retValue = testTarget.EEditFlag.Appended
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                    retValue = testTarget.EEditFlag.Modified
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    retValue = testTarget.EEditFlag.NotRegistered
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                    retValue = testTarget.EEditFlag.OnError
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    retValue = testTarget.EEditFlag.OnErrorDuplicate
            End Select
            Return retValue
        End Function

        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' Nothing also compares equal to "" in Visual Basic, so both Nothing and an empty
            ' string give False.
            If strParam = "" Then
                Return False
            Else
                ' The string conversion accepts True or False in any letter case, and numeric
                ' text, so "0" gives False and "1" gives True. Other text, such as "abc", throws
                ' InvalidCastException.
                Return CType(strParam, Boolean)
            End If
        End Function

    End Class

End Namespace
