' Converts device records from the V32 data-object model into new V51 objects. DeviceTov51 copies
' a device's identity fields one for one. DataDataTov51 builds a V51 device-data object and passes
' each sub-part it finds to the converters in the Address and UserAuth namespaces. Those sub-parts
' are the address abbreviations, the authentication setting, the users and the tracks. Each call
' creates its own result and keeps no state between calls.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.Plugin

Namespace V32tov51
    '*******************************************************************
    '* @file    CConvertDevice
    '* @brief   CConvertDevice class.
    '* @date    $Date:: 2013-08-29 15:55:52 +0900#$ (Create Date)
    '* $LastChangedRevision: $ (Last Change Revision)
    '*******************************************************************

    Public Class CConvertDevice

        ''********************************************************************
        '' <Method>			DeviceTov51
        '' <Summary>		CDevice
        '' <Arguments>	
        '' <Returns>    
        '' <Exception>	
        '' <Creator>     V32 To V51
        '' <Create>		V32 To V51
        ''*******************************************************************
        Public Shared Function DeviceTov51(ByVal _Device As DataObjectV32.CDevice) As DataObjectV51.CDevice
            ' A new V51 object is built on every call. _Device must not be Nothing, because its
            ' fields are read directly.
            Dim result As New DataObjectV51.CDevice()

            ' Six identity fields are copied as they are. Any V51 field not listed here keeps the
            ' value its constructor gave it.
            result.FWVersion = _Device.FWVersion
            result.HostAddress = _Device.HostAddress
            result.MacAddress = _Device.MacAddress
            result.ModelName = _Device.ModelName
            result.SysName = _Device.SysName
            result.SysObjectId = _Device.SysObjectId

            Return result
        End Function

        ''********************************************************************
        '' <Method>			DataDataTov51
        '' <Summary>		Stores the DeviceData(V32)-DeviceData(V51) conversion data into a new V51 object.
        '' <Arguments>		  [in]source : A Source instance
        ''                  [in]oAppOption : An instance for CAppOption
        '' <Returns>    A destination instance
        '' <Exception>		
        '' <Creator>     V32 To V51
        '' <Create>		V32 To V51
        ''*******************************************************************

        Public Shared Function DataDataTov51(ByVal source As DataObjectV32.Device.CDeviceData _
            , ByVal oAppOption As InterfaceDefine.AppOption.CAppOption) _
            As DataObjectV51.Device.CDeviceData
            Dim Result As New DataObjectV51.Device.CDeviceData

            ' Address is always created, even when the source has none, so the result's Address is
            ' never Nothing. It stays empty unless the source has an abbreviation collection.
            Result.Address = New DataObjectV51.Device.CAddress()
            If source.Address Is Nothing = False Then
                If source.Address.AbbrCollection Is Nothing = False Then
                    ' The Address converter turns the whole abbreviation collection into its V51
                    ' form in one call.
                    Result.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                Else
                End If
            Else
            End If

            ' When the source has no authentication data, Result.Authentication is left as the
            ' CDeviceData constructor set it.
            If (source.Authentication IsNot Nothing) Then
                Result.Authentication = New DataObjectV51.Device.CAuthentication()
                ' Passing Nothing as dest makes ConvertItem create a new V51 setting. AuthSetting
                ' is read without a check, so it must be present whenever Authentication is.
                Result.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem( _
                                                    source.Authentication.AuthSetting, Nothing)

                If source.Authentication.UserCollection IsNot Nothing Then
                    ' The user collection is the only part that is given the application options.
                    Result.Authentication.UserCollection = UserAuth.CUser.CreateCollection( _
                                                        source.Authentication.UserCollection, oAppOption)
                Else
                End If

                ' Tracks are converted only when the source has a track collection; otherwise the
                ' V51 collection keeps its default.
                If (source.Authentication.TrackCollection IsNot Nothing) Then
                    Result.Authentication.TrackCollection = _
                        UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                Else
                End If
            Else
            End If

            Return Result
        End Function

    End Class

End Namespace
