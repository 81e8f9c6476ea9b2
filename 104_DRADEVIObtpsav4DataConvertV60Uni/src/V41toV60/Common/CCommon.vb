' Maps a V41 edit-flag value to the V60 enum member of the same name. The mapping covers Appended,
' Deleted, Modified and Registered, and the first matching Case wins. Any other value leaves the
' function without a Return, so the V60 enum's default value, zero, is returned.
Imports KMDataObjectV41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports KMDataObjectV60 = DRADEVIO.bt.psa.v4.DataObjectV60
Namespace V41toV60.Common
Public Class CCommon
#Region " Convert EditFlag "
    Public Shared Function GetEditFlag(ByVal objEditFlag As KMDataObjectV41.Device.Common.CEnumDefine.EEditFlag) As KMDataObjectV60.Device.Common.CEnumDefine.EEditFlag

        ' Each Case compares against a named V41 member and returns the same-named V60 member, so
        ' the two enums need not share numeric values.
        Select Case objEditFlag
            Case KMDataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended : Return KMDataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended
            Case KMDataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted : Return KMDataObjectV60.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case KMDataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified : Return KMDataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified
            Case KMDataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered : Return KMDataObjectV60.Device.Common.CEnumDefine.EEditFlag.Registered
            Case KMDataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended : Return KMDataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended
            Case KMDataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended : Return KMDataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended
            Case KMDataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified : Return KMDataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified
        End Select

    End Function
#End Region
End Class
End Namespace
