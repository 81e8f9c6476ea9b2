' Maps the V515s edit-state enum onto the V611 edit-state enum by member name, for use wherever
' converted records carry an edit flag.
Namespace V515stoV611.Common
Public Class CCommon

#Region "Publicメソッド"

    ''' <summary>
    ''' Appended, Registered and Deleted each map to the V611 member with the same name. Any other
    ''' value leaves the Select without a Return, so the function yields the V611 enum type's
    ''' default value.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV515s.Device.Common.CEnumDefine.EEditFlag) As DataObjectV611.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case Is = DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended
            Case Is = DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
            Case Is = DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
            Case Is = DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
            Case Is = DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case Is = DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case Is = DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted
        End Select
    End Function

#End Region

End Class
End Namespace
