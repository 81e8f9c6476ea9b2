Imports KMDataObjectV41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports KMDataObjectV60 = DRADEVIO.bt.psa.v4.DataObjectV60
Namespace V41toV60.Common
Public Class CCommon
#Region " Convert EditFlag "
    ''' <summary>
    ''' Maps each V41 edit state to the V60 state of the same name, one to one. A value with no Case
    ''' below falls out of the Select, and the function returns the default value of the V60 enum.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As KMDataObjectV41.Device.Common.CEnumDefine.EEditFlag) As KMDataObjectV60.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case KMDataObjectV41.Device.Common.CEnumDefine.EEditFlag.Added : Return KMDataObjectV60.Device.Common.CEnumDefine.EEditFlag.Added
            Case KMDataObjectV41.Device.Common.CEnumDefine.EEditFlag.Delete : Return KMDataObjectV60.Device.Common.CEnumDefine.EEditFlag.Delete
            Case KMDataObjectV41.Device.Common.CEnumDefine.EEditFlag.Edited : Return KMDataObjectV60.Device.Common.CEnumDefine.EEditFlag.Edited
            Case KMDataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotChange : Return KMDataObjectV60.Device.Common.CEnumDefine.EEditFlag.NotChange
            Case KMDataObjectV41.Device.Common.CEnumDefine.EEditFlag.AddAndDelete : Return KMDataObjectV60.Device.Common.CEnumDefine.EEditFlag.AddAndDelete
            Case KMDataObjectV41.Device.Common.CEnumDefine.EEditFlag.AddAndEdit : Return KMDataObjectV60.Device.Common.CEnumDefine.EEditFlag.AddAndEdit
            Case KMDataObjectV41.Device.Common.CEnumDefine.EEditFlag.EditAndDelete : Return KMDataObjectV60.Device.Common.CEnumDefine.EEditFlag.EditAndDelete
        End Select

    End Function
#End Region
End Class
End Namespace
