Imports LDAPImportLibV3 = DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10
Imports V3Fixed = DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.Constant.Fixed

''' <summary>
''' Imports address-book entries, users or account tracks from an LDAP directory. The wizard
''' (server list, search, record selection) is the LDAP import of 112; this hands it the request
''' and gives back what it chose as hashtables. The enumerations here hold the values of 112's
''' (ENTRY/ABBR, Track, User; LIST/LIST_SELECT, Limited/LIMIT_YES; ListSelectNO/START_ROW,
''' ListSelectYES/SELECT_ROW; Failed/NONE, Completed/OK, Canceled/CANCEL), so they convert as
''' they stand.
''' </summary>
Public Class CLDAPImportController

    Public Property Request() As New Data.CRequest
    Public Property Result() As New Data.CResult

    ''' <summary>Runs the wizard and fills Result.</summary>
    Public Sub Execute()
        Dim controller As New LDAPImportLibV3.CLDAPImportController
        With controller.Request
            .CommonSetting.ParentForm = Request.CommonSetting.ParentForm
            .CommonSetting.MessageBoxTitle = Request.CommonSetting.MessageBoxTitle
            .CommonSetting.HelpPath = Request.CommonSetting.HelpPath
            .CommonSetting.IsJapan = Request.CommonSetting.IsJapan
            .CommonSetting.RegistryHKEYPlace = CType(Request.CommonSetting.RegistryHKEYPlace, V3Fixed.ERegistryHKEYPlace)
            .CommonSetting.RegistryPath = Request.CommonSetting.RegistryPath
            .ImportLimitSetting.Limit = CType(Request.ImportLimitSetting.Limit, V3Fixed.ELimit)
            .ImportLimitSetting.LimitMaxRowCount = Request.ImportLimitSetting.LimitMaxRowCount
            .ImportLimitSetting.ListStartRowCount = Request.ImportLimitSetting.ListStartRowCount
            .ImportLimitSetting.ListSelectRowCount = Request.ImportLimitSetting.ListSelectRowCount
            .ImportItem = CType(Request.ImportItem, V3Fixed.EImportItem)
            .AbbrRequestItems.SendModeOptions.Email = Request.AbbrRequestItems.SendModeOptions.Email
            .AbbrRequestItems.SendModeOptions.Fax = Request.AbbrRequestItems.SendModeOptions.Fax
            .AbbrRequestItems.SendModeOptions.IFax = Request.AbbrRequestItems.SendModeOptions.IFax
            .AbbrRequestItems.AutoChange = Request.AbbrRequestItems.AutoChange
            .TrackRequestItems = Request.TrackRequestItems
            .UserRequestItems = Request.UserRequestItems
        End With

        controller.Execute()

        Result = New Data.CResult
        Result.Status = CType(controller.Result.Status, Constant.Fixed.EStatus)
        Result.LimitListSelect = CType(controller.Result.LimitListSelect, Constant.Fixed.ELimitListSelect)
        ' The wizard hands back the users and tracks it chose; its address-book page hands back
        ' no entries.
        If controller.Result.DataObject Is Nothing Then Return
        With controller.Result.DataObject.DeviceData.Authentication
            For Each user As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo In .UserCollection
                Dim record As New Hashtable
                record(Constant.Fixed.EUserKey.UserName) = user.AuthUserSetting.UserName
                record(Constant.Fixed.EUserKey.Password) = user.AuthUserSetting.Password
                record(Constant.Fixed.EUserKey.Address) = user.AuthUserSetting.Address
                record(Constant.Fixed.EUserKey.TrackName) = user.AuthUserSetting.TrackName
                Result.DeviceData.UserCollection.Add(record)
            Next
            For Each track As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo In .TrackCollection
                Dim record As New Hashtable
                record(Constant.Fixed.ETrackKey.TrackName) = track.TrackSetting.TrackName
                record(Constant.Fixed.ETrackKey.TrackPassword) = track.TrackSetting.TrackPassword
                record(Constant.Fixed.ETrackKey.TrackInfo) = track.TrackSetting.TrackInfo
                Result.DeviceData.TrackCollection.Add(record)
            Next
        End With
    End Sub

End Class
