' Maps a V41 edit-flag enumeration value to the V34 member of the same name with a Select Case.
Namespace V41toV34.Common
Public Class CCommon

#Region "Datamember"

#End Region

#Region "Public　Method"

#Region "PSA-->ROM"
    ''' <summary>
    ''' Each of the seven listed V41 flags returns its same-named V34 flag; for example, Deleted
    ''' gives Deleted. Any other value matches no Case, so the function ends without a Return and
    ''' yields the default of the V34 enum, the value zero. A new V41 flag therefore needs its own
    ''' Case here.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV41.Device.Common.CEnumDefine.EEditFlag) As DataObjectV34.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function
#End Region


#End Region

End Class
End Namespace
