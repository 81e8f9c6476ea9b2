' Maps each V34 edit flag to the V345 flag of the same name, so an item's edit state survives the
' conversion.
Namespace V34toV345.Common
Public Class CCommon
    Public Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag
        ' Matching by name rather than by casting keeps the result right even if the two enums
        ' number their members differently. Each of the seven listed values maps one to one, for
        ' example Deleted to Deleted. A value outside them falls out of the Select, and the
        ' function then returns the V345 enum's default zero value.
        Select Case objEditFlag
            Case v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                Return v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
            Case v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                Return v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
            Case v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                Return v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
            Case v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
                Return v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnError
            Case v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function
End Class
End Namespace
