Imports System
Imports System.Collections.Generic
Imports DRADEVIO.bt.psa.v2.SdkLib.Exception

Namespace Converter
    ''' <summary>
    ''' Authentication conversion processing class
    ''' </summary>
    Public Class CAuthConverter

        ''' <summary>
        ''' Conversion from SDK to DATA OBJECT (authentication function capability information)
        ''' </summary>
        ''' <param name="source">Conversion source</param>
        ''' <param name="dest">Destination object (reference parameter)</param>
        ''' <remarks></remarks>
        <CLSCompliant(False)> _
        Public Shared Sub SetToAuthCapabilityFromSdk(ByVal source As OpenApiSDKv3.Outer.Struct.cAuthCapability, ByRef dest As DataObject.Device.UserAuth.CAuthCapability)
            ' "MaxEntry" is defined as String of Data Object of SDK Library because of extention.
            dest.MaxEntry = source.MaxEntry.ToString()
        End Sub

        ''' <summary>
        ''' Conversion from SDK to DATA OBJECT (Authentication Permanent Information)
        ''' </summary>
        ''' <param name="source">Conversion source</param>
        ''' <param name="dest">Destination object (reference parameter)</param>
        ''' <remarks></remarks>
        <CLSCompliant(False)> _
        Public Shared Sub SetToAuthSettingFromSdk(ByVal source As OpenApiSDKv3.Outer.Struct.cAuthPermanentInf, ByRef dest As DataObject.Device.UserAuth.CAuthSetting)
            ' Dest is replaced by the copy's result, and ByRef passes the new reference back to
            ' the caller.
            dest = CFromSdkConverter.CopyToDataObject(source, dest)

            ' Set after the copy so the flag is USE whatever the copy wrote into it.
            dest.EditFlag = DataObject.Device.Common.CEnumDefine.EEditFlag.Registered

            '  Define Initial value With Wrong data From MFP
            dest.AuthMode.ServerSetting.ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.ActiveDirectoryDomainInfo(CInt(source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain)).ActiveDirectoryDomain
        End Sub

        ''' <summary>
        ''' Conversion from SDK to DATA OBJECT (user information list)
        ''' </summary>
        ''' <param name="source">Conversion source</param>
        ''' <param name="dest">Destination object (reference parameter)</param>
        ''' <remarks></remarks>
        <CLSCompliant(False)> _
        Public Shared Sub SetToUserListFromSdk(ByVal source As System.Collections.ArrayList, ByRef dest As DataObject.Device.UserAuth.CUserInfoCollection)

            ' Because dest is ByRef, a caller that passed Nothing receives the new collection.
            If dest Is Nothing Then
                dest = New DataObject.Device.UserAuth.CUserInfoCollection()
            End If

            ' Initialize
            dest.Clear()

            Dim userSetting As DataObject.Device.UserAuth.CUserInfo
            Dim sdkUserAuthSetting As OpenApiSDKv3.Outer.Struct.cUserAuthSetting
            ' An empty source leaves dest empty, since it was cleared above.
            For i As Integer = 0 To source.Count - 1

                ' Every item must be a cUserAuthSetting, or CType throws InvalidCastException.
                sdkUserAuthSetting = CType(source.Item(i), OpenApiSDKv3.Outer.Struct.cUserAuthSetting)

                ' A new CUserInfo per item, so entries never share one object.
                userSetting = New DataObject.Device.UserAuth.CUserInfo()

                userSetting.EditFlag = DataObject.Device.Common.CEnumDefine.EEditFlag.Registered

                ' The copy result replaces AuthUserSetting, so the fresh object's own setting is
                ' only the copy target.
                userSetting.AuthUserSetting = CFromSdkConverter.CopyToDataObject(sdkUserAuthSetting, userSetting.AuthUserSetting)
                dest.Add(userSetting)
            Next
        End Sub

        ''' <summary>
        ''' Conversion from SDK to DATA OBJECT (Public User setting)
        ''' </summary>
        ''' <param name="source">Conversion source</param>
        ''' <param name="dest">Destination object (reference parameter)</param>
        ''' <remarks></remarks>
        <CLSCompliant(False)> _
        Public Shared Sub SetToPublicUserListFromSdk(ByVal source As OpenApiSDKv3.Outer.Struct.cUserAuthSetting, ByRef dest As DataObject.Device.UserAuth.Parameter.CAuthUserSetting)
            dest = CFromSdkConverter.CopyToDataObject(source, dest)
        End Sub

        ''' <summary>
        ''' Conversion from SDK to DATA OBJECT (user information list(counter only))
        ''' </summary>
        ''' <param name="source">Conversion source</param>
        ''' <param name="dest">Destination object (reference parameter)</param>
        ''' <remarks></remarks>
        Public Shared Sub SetToUserCounterListFromSdk(ByVal source As System.Collections.ArrayList, ByRef dest As DataObject.Device.UserAuth.CUserInfoCollection)

            ' A missing collection is left as Nothing, unlike the list conversions. Counters are
            ' only merged into users that are already loaded.
            If dest Is Nothing Then
                Return
            End If

            ' Get counter information of all users

            Dim userInfo As DataObject.Device.UserAuth.CUserInfo
            Dim sdkUserCounterInf As OpenApiSDKv3.Outer.Struct.cUserCounterInf
            ' Each counter entry is matched by its AuthNo to a user already in dest.
            For i As Integer = 0 To source.Count - 1

                sdkUserCounterInf = CType(source.Item(i), OpenApiSDKv3.Outer.Struct.cUserCounterInf)

                userInfo = dest.ItemByAuthNo(CInt(sdkUserCounterInf.AuthNo))
                userInfo.AuthCounter = CFromSdkConverter.CopyToDataObject(sdkUserCounterInf, userInfo.AuthCounter)
                ' These fields are set after the copy, so the data object always holds the text
                ' form of the SDK values.
                userInfo.AuthCounter.AuthNo = sdkUserCounterInf.AuthNo.ToString()
                userInfo.AuthCounter.UserType = sdkUserCounterInf.UserType.ToString()
                dest.Item(dest.IndexOf(userInfo)) = userInfo

            Next

        End Sub

        ''' <summary>
        ''' Conversion from SDK to DATA OBJECT (Track-ID counter information)
        ''' </summary>
        ''' <param name="source">Conversion source</param>
        ''' <param name="dest">Destination object (reference parameter)</param>
        ''' <remarks></remarks>
        Public Shared Sub SetToTrackCounterListFromSdk(ByVal source As System.Collections.ArrayList, ByRef dest As DataObject.Device.UserAuth.CTrackInfoCollection)

            ' A missing collection is left as Nothing. Counters are only merged into Track-IDs
            ' that are already loaded.
            If dest Is Nothing Then
                Return
            End If

            ' Get counter information of all Track-IDs

            Dim trackInfo As DataObject.Device.UserAuth.CTrackInfo
            Dim sdkTrackCounterInfo As OpenApiSDKv3.Outer.Struct.cTrackCounterInf
            ' Each counter entry is matched by its TrackID to a track already in dest.
            For i As Integer = 0 To source.Count - 1

                sdkTrackCounterInfo = CType(source.Item(i), OpenApiSDKv3.Outer.Struct.cTrackCounterInf)

                trackInfo = dest.ItemByTrackID(CInt(sdkTrackCounterInfo.TrackID))

                trackInfo.TrackCounter = CFromSdkConverter.CopyToDataObject(sdkTrackCounterInfo, trackInfo.TrackCounter)
                ' These fields are set after the copy, so the data object always holds the text
                ' form of the SDK values.
                trackInfo.TrackCounter.TrackID = sdkTrackCounterInfo.TrackID.ToString
                trackInfo.TrackCounter.TrackType = sdkTrackCounterInfo.TrackType.ToString

                dest.Item(dest.IndexOf(trackInfo)) = trackInfo

            Next

        End Sub

        ''' <summary>
        ''' Conversion from SDK to DATA OBJECT (track information list)
        ''' </summary>
        ''' <param name="source">Conversion source</param>
        ''' <param name="dest">Destination object (reference parameter)</param>
        ''' <remarks></remarks>
        <CLSCompliant(False)> _
        Public Shared Sub SetToTrackListFromSdk(ByVal source As System.Collections.ArrayList, ByRef dest As DataObject.Device.UserAuth.CTrackInfoCollection)

            ' Because dest is ByRef, a caller that passed Nothing receives the new collection.
            If dest Is Nothing Then
                dest = New DataObject.Device.UserAuth.CTrackInfoCollection()
            End If

            ' Initialize
            dest.Clear()

            Dim trackSetting As DataObject.Device.UserAuth.CTrackInfo
            Dim sdkTrackSetting As OpenApiSDKv3.Outer.Struct.cTrackSetting
            ' An empty source leaves dest empty, since it was cleared above.
            For i As Integer = 0 To source.Count - 1

                ' Every item must be a cTrackSetting, or CType throws InvalidCastException.
                sdkTrackSetting = CType(source.Item(i), OpenApiSDKv3.Outer.Struct.cTrackSetting)

                trackSetting = New DataObject.Device.UserAuth.CTrackInfo()

                trackSetting.EditFlag = DataObject.Device.Common.CEnumDefine.EEditFlag.Registered
                trackSetting.TrackSetting = CFromSdkConverter.CopyToDataObject(sdkTrackSetting, trackSetting.TrackSetting)
                dest.Add(trackSetting)

            Next

        End Sub

        ''' <summary>
        ''' Conversion from DATA OBJECT to SDK (Authentication Permanent Information)
        ''' </summary>
        ''' <param name="source">Conversion source</param>
        ''' <param name="dest">Destination object (reference parameter)</param>
        ''' <remarks></remarks>
        <CLSCompliant(False)> _
        Public Shared Sub UpdateAuthSettingToSdk(ByVal source As DataObject.Device.UserAuth.CAuthSetting, ByRef dest As OpenApiSDKv3.Outer.Struct.cAuthPermanentInf)
            ' The override below must come after the copy, or the copied AssignedAuthUser would
            ' replace it.
            dest = CToSdkConverter.CopyToSdkData(source, dest)
            ' When authentication type is none, auth user is not set
            If dest.AuthMode.AuthType = OpenApiSDKv3.Outer.Struct.eComAuthType.NONE Then
                dest.AuthMode.AssignedAuthUser = OpenApiSDKv3.Outer.Struct.eFirstAdmin.NONE
            End If
        End Sub

        ''' <summary>
        ''' Conversion from DATA OBJECT to SDK (user authentication setting)
        ''' </summary>
        ''' <param name="source">Conversion source</param>
        ''' <param name="dest">Destination object (reference parameter)</param>
        ''' <remarks></remarks>
        <CLSCompliant(False)> _
        Public Shared Sub UpdateUserAuthSettingToSdk(ByVal source As DataObject.Device.UserAuth.CUserInfo, ByRef dest As OpenApiSDKv3.Outer.Struct.cUserAuthSetting)
            dest = CToSdkConverter.CopyToSdkData(source.AuthUserSetting, dest)
            ' AuthNo is kept only from 1 to 1000. For example, 0 or 1001 becomes 1 and 1000 stays.
            If dest.AuthNo > 1000 OrElse dest.AuthNo = 0 Then
                dest.AuthNo = 1
            End If
            ' A limit of 0 is raised to 1 and any other value is kept. Each of the three limits is
            ' checked on its own.
            If dest.BwPrint.Limit = 0 Then
                dest.BwPrint.Limit = 1
            End If
            If dest.ColorPrint.Limit = 0 Then
                dest.ColorPrint.Limit = 1
            End If
            If dest.TotalPrint.Limit = 0 Then
                dest.TotalPrint.Limit = 1
            End If
        End Sub

        ''' <summary>
        ''' Conversion from DATA OBJECT to SDK (Public User setting)
        ''' </summary>
        ''' <param name="source">Conversion source</param>
        ''' <param name="dest">Destination object (reference parameter)</param>
        ''' <remarks></remarks>
        <CLSCompliant(False)> _
        Public Shared Sub UpdatePublicUserAuthSettingToSdk(ByVal source As DataObject.Device.UserAuth.CUserInfo, ByRef dest As OpenApiSDKv3.Outer.Struct.cUserAuthSetting)
            ' The values forced below override whatever the data object held for these fields.
            dest = CToSdkConverter.CopyToSdkData(source.AuthUserSetting, dest)
            ' AuthNo is kept only from 1 to 1000. For example, 0 or 1001 becomes 1.
            If dest.AuthNo > 1000 OrElse dest.AuthNo = 0 Then
                dest.AuthNo = 1
            End If
            ' The public user is always sent with no tracking, TrackID 1, an empty track name and
            ' the PUBLIC_USER type, as the text the device and the data object hold for it (the
            ' SDK struct's UserType is a string: the enum itself would go over as its number).
            dest.TargetTrackType = OpenApiSDKv3.Outer.Struct.eTargetTrackType.TRACKID_NONE
            dest.TrackID = 1
            dest.TrackName = ""
            dest.UserType = "Public"

            ' A limit of 0 is raised to 1 and any other value is kept.
            If dest.BwPrint.Limit = 0 Then
                dest.BwPrint.Limit = 1
            End If
            If dest.ColorPrint.Limit = 0 Then
                dest.ColorPrint.Limit = 1
            End If
            If dest.TotalPrint.Limit = 0 Then
                dest.TotalPrint.Limit = 1
            End If
        End Sub

        ''' <summary>
        ''' Conversion from DATA OBJECT to SDK (user counter setting)
        ''' </summary>
        ''' <param name="source">Conversion source</param>
        ''' <param name="dest">Destination object (reference parameter)</param>
        ''' <remarks></remarks>
        <CLSCompliant(False)> _
        Public Shared Sub UpdateUserCounterToSdk(ByVal source As DataObject.Device.UserAuth.CUserInfo, ByRef dest As OpenApiSDKv3.Outer.Struct.cUserCounterInf)
            ' A plain copy; unlike the setting conversions, no counter value is adjusted.
            dest = CToSdkConverter.CopyToSdkData(source.AuthCounter, dest)
        End Sub

        ''' <summary>
        ''' Conversion from DATA OBJECT to SDK (counter information setting in Track-ID unit)
        ''' </summary>
        ''' <param name="source">Conversion source</param>
        ''' <param name="dest">Destination object (reference parameter)</param>
        ''' <remarks></remarks>
        <CLSCompliant(False)> _
        Public Shared Sub UpdateTrackCounterToSdk(ByVal source As DataObject.Device.UserAuth.CTrackInfo, ByRef dest As OpenApiSDKv3.Outer.Struct.cTrackCounterInf)
            ' A plain copy; unlike the setting conversions, no counter value is adjusted.
            dest = CToSdkConverter.CopyToSdkData(source.TrackCounter, dest)
        End Sub

        ''' <summary>
        ''' Conversion from DATA OBJECT to SDK (track information setting for PR)
        ''' </summary>
        ''' <param name="source">Conversion source</param>
        ''' <param name="dest">Destination object (reference parameter)</param>
        ''' <remarks></remarks>
        <CLSCompliant(False)> _
        Public Shared Sub UpdateTrackSettingToSdk(ByVal source As DataObject.Device.UserAuth.CTrackInfo, ByRef dest As OpenApiSDKv3.Outer.Struct.cTrackSetting)
            dest = CToSdkConverter.CopyToSdkData(source.TrackSetting, dest)
            ' Every track is sent as user tracking with its password enabled, whatever the data
            ' object held.
            dest.TrackType = OpenApiSDKv3.Outer.Struct.eComTrackType.USER_TRACKING
            dest.EnableTrackPassword = True

            ' A limit of 0 is raised to 1 and any other value is kept.
            If dest.BwPrint.Limit = 0 Then
                dest.BwPrint.Limit = 1
            End If
            If dest.ColorPrint.Limit = 0 Then
                dest.ColorPrint.Limit = 1
            End If
            If dest.TotalPrint.Limit = 0 Then
                dest.TotalPrint.Limit = 1
            End If
        End Sub
    End Class
End Namespace
