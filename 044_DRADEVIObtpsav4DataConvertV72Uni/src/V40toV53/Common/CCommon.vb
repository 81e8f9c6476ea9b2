' Shared helpers that move V40 device-control and sound-volume data into their V53 counterparts.
' Each converter takes its destination ByRef, creates it when it is Nothing, copies fields from
' the source and returns that same object. Callers can therefore pass an existing instance to fill
' in, or Nothing to get a new one. The detailed-setting converter builds its sound-volume child by
' calling the volume converter with a separately passed V40 volume object.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine

Namespace V40toV53.Common
Partial Public Class CCommon
    Public Overloads Shared Function ConvertCDeviceControl(ByVal souceDeviceControl As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Others.CDeviceControl, ByRef destDeciveControl As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Others.CDeviceControl) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Others.CDeviceControl

        ' Only DeviceTypeFromServer is copied, so a supplied destination keeps every other value
        ' it had; the source is read without a check and must not be Nothing.
        If destDeciveControl Is Nothing Then destDeciveControl = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Others.CDeviceControl

        With destDeciveControl
            .DeviceTypeFromServer = souceDeviceControl.DeviceTypeFromServer
        End With

        Return destDeciveControl

    End Function

    Public Overloads Shared Function ConvertCSoundDetailedSetting(ByVal sourceDetailedSetting As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Others.CDetailedSetting, ByRef destDetailedSetting As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Others.SoundControl.CDetailedSetting, ByVal source_childSoundVolumeSetting As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Others.CSoundVolumeSetting) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Others.SoundControl.CDetailedSetting

        If destDetailedSetting Is Nothing Then destDetailedSetting = New psa.v4.DataObjectV53.Device.Others.SoundControl.CDetailedSetting

        With destDetailedSetting

            ' The child is built from the separately passed volume setting, and the current child
            ' is handed over ByRef so an existing instance is filled in place.
            .SubSoundVolumeSetting = ConvertCSoundVolumeSetting(source_childSoundVolumeSetting, .SubSoundVolumeSetting)
        End With

        Return destDetailedSetting

    End Function

    Public Overloads Shared Function ConvertCSoundVolumeSetting(ByVal sourceSoundVolumeSetting As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Others.CSoundVolumeSetting, ByRef destSoundVolumeSetting As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Others.SoundControl.CSoundVolumeSetting) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Others.SoundControl.CSoundVolumeSetting

        If destSoundVolumeSetting Is Nothing Then destSoundVolumeSetting = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Others.SoundControl.CSoundVolumeSetting

        With destSoundVolumeSetting
            ' Both values are copied directly, without going through any helper.
            .PanelSound = sourceSoundVolumeSetting.PanelSound
            .SpeakerVolume = sourceSoundVolumeSetting.SpeakerVolume
        End With

        Return destSoundVolumeSetting

    End Function

End Class
End Namespace
