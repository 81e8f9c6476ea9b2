' Maps the V50 edit-state enum to the V41 enum. GetEditFlag is a straight member-for-member
' translation that other converters can call for each record's edit state.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Namespace V50toV41.Common
Public Class CCommon

#Region "GetEditFlag"
    ''' <summary>
    ''' Each listed V50 member maps to the V41 member of the same name. Any other value drops past
    ''' the Select and returns outEditFlag, which is never assigned and so holds the enum's zero
    ''' default.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV50.Device.Common.CEnumDefine.EEditFlag) As DataObjectV41.Device.Common.CEnumDefine.EEditFlag
        Dim outEditFlag As DataObjectV41.Device.Common.CEnumDefine.EEditFlag
        ' The unqualified EEditFlag in the Case lines is the V50 enum, brought in by the Imports
        ' above.
        Select Case objEditFlag
            Case EEditFlag.Modified
                Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
            Case EEditFlag.Appended
                Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
            Case EEditFlag.Deleted
                Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case EEditFlag.Registered
                Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
            Case EEditFlag.NotRegistered
                Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case EEditFlag.OnError
                Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnError
            Case EEditFlag.OnErrorDuplicate
                Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
        Return outEditFlag
    End Function
#End Region
End Class
End Namespace
