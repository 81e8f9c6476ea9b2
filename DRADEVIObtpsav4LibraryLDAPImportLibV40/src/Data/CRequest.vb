Imports V3Info = DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.Data.Info

Namespace Data
    ''' <summary>What the caller asks the import for.</summary>
    Public Class CRequest
        Public Property CommonSetting() As New Info.Parameter.CCommonSetting
        Public Property ImportLimitSetting() As New Info.Parameter.CImportLimitSetting
        Public Property ImportItem() As Constant.Fixed.EImportItem
        Public Property AbbrRequestItems() As New Info.CAbbrRequestItems
        ''' <summary>TrackTypePassword, and the names already on the device (KeyList).</summary>
        Public Property TrackRequestItems() As New V3Info.CTrackRequestItems
        ''' <summary>AuthTypeServer, TrackOnWith, and the names already on the device (KeyList).</summary>
        Public Property UserRequestItems() As New V3Info.CUserRequestItems
    End Class
End Namespace
