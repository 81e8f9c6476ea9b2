' Produces the device object to write back: a new V30B CDevice whose DeviceData is a copy of the
' source's DeviceDataB02, with Write edit flags cleared to None. Abbreviations, group
' abbreviations, program keys, users and tracks are each scanned, and only entries marked Write
' are reset; entries with any other flag keep it. The authentication setting's flag is reset
' unconditionally.
Imports DRADEVIO.bt.psa.v3

Namespace DataConvert
    Public Class CMakeWriteData
        ''' <summary>
        ''' v30B用のデバイスクラスとやらの書き込み用データを作る
        ''' </summary>
        Public Shared Function MakeDataFowWrite(ByVal sourceV30B As DataObjectV30B.CDevice) As DataObjectV30B.CDevice
            Dim dest As New DataObjectV30B.CDevice

            ' Only the source's DeviceDataB02 is read; it is placed, via Copy(), in DeviceData of
            ' the new device, and every loop below works on that copied object.
            dest.DeviceData = sourceV30B.DeviceDataB02.Copy()

            For Each abbr As DataObjectV30B.Device.Address.CAbbr In dest.DeviceData.Address.AbbrCollection
                If abbr.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Write Then
                    abbr.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.None
                End If
            Next
            For Each groupAbbr As DataObjectV30B.Device.Address.CGroupAbbr In dest.DeviceData.Address.GroupAbbrCollection
                If groupAbbr.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Write Then
                    groupAbbr.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.None
                End If
            Next
            For Each programKey As DataObjectV30B.Device.Address.CProgramKey In dest.DeviceData.Address.ProgramKeyCollection
                If programKey.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Write Then
                    programKey.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.None
                End If
            Next

            ' AuthSettingのEditFlagを0にする
            dest.DeviceData.Authentication.AuthSetting.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.None

            ' UserInfoのEditFlagとCAuthUserDataの0にする
            For Each user As DataObjectV30B.Device.UserAuth.CUserInfo In dest.DeviceData.Authentication.UserCollection
                If user.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Write Then
                    user.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.None
                    ' A user's authentication data is cleared only together with a user flagged
                    ' Write; users with other flags keep their UserAuthData flag as it was.
                    user.UserAuthData.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.None
                End If
            Next

            ' TrackInfoのEditFlagを0にする
            For Each track As DataObjectV30B.Device.UserAuth.CTrackInfo In dest.DeviceData.Authentication.TrackCollection
                If track.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Write Then
                    track.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.None
                End If
            Next

            ' Only DeviceData was filled; every other member of dest keeps its constructor value.
            Return dest
        End Function
    End Class
End Namespace
