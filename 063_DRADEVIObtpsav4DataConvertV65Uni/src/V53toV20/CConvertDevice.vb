' Converts V53 device data and user-authentication settings to the V20 object model. DeviceToV20
' builds the V20 device record itself by copying its identity fields. Every other method relays
' the data through intermediate versions: this library's V53-to-V30 and V30-to-V23 converters,
' then the v2 library's V23-to-V20 converter. Intermediate objects are local to each call and are
' dropped once the V20 result is returned. Where oAppOption or IsNeedTrack is accepted, only the
' first, V53-to-V30, stage receives it. No method keeps state, so calls may come in any order.
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace V53toV20
''' <summary>
''' Both methods are Shared and stateless, so the class is never instantiated and concurrent calls
''' share nothing.
''' </summary>
Public Class CConvertDevice

    '**************************************************************************************************
    '* Method Name  :DeviceToV20
    '*
    '* Description  : To convert device object from version [V53] to [V20].
    '*
    '* Argument     : <in>: _Device: obsolete V53 device object.
    '*
    '* Return Value : Device Object [V20]
    '**************************************************************************************************
    Public Shared Function DeviceToV20(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice) As v2.DataObject.CDevice
        'To create a V20 device object.
        Dim Device20 As New v2.DataObject.CDevice

        'To initialize the V20 information by the whole device object from [V53].
        Device20.FWVersion = _Device.FWVersion
        ' The copy is field-for-field with no checks or conversion. A Nothing _Device raises a
        ' NullReferenceException at the first read, before any V20 object is returned.
        Device20.HostAddress = _Device.HostAddress
        Device20.MacAddress = _Device.MacAddress
        Device20.ModelName = _Device.ModelName
        Device20.SysName = _Device.SysName
        Device20.SysObjectId = _Device.SysObjectId

        ' A new V20 object is created on every call, so two results never share an instance.
        Return Device20

    End Function


    '**************************************************************************************************
    '* Method Name  :DataDataToV20
    '*
    '* Description  : Convert the whole device data from Version [V53] to Version [V20]. 
    '*
    '* Argument     : <in>: sourceData: obsolete V53 device object.
    '*
    '* Return Value : Device Data [V20]
    '**************************************************************************************************
    Public Shared Function DataDataToV20(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObject.Device.CDeviceData
        ' The data goes down three steps, V53 to V30 to V23 to V20. The inner call runs first, and
        ' oAppOption is used only there.
        Dim _DeviceData23 As v2.DataObjectV23.Device.CDeviceData
        'To change DeviceData [V23] from [V53]
        _DeviceData23 = V30toV23.CConvertDevice.DataDataToV23(V53toV30.CConvertDevice.DataDataToV30(source, oAppOption))
        ' The last stage belongs to the v2 converter library. Its result is returned unchanged as
        ' the V20 device data.
        Return v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(_DeviceData23)
    End Function

   
End Class

Namespace UserAuth
''' <summary>
''' The item method and the list method both run the same three-stage relay. The V30 and V23 objects
''' they build are locals and are discarded after the call.
''' </summary>
Public Class CAuthSetting

    ''' <summary>
    ''' IsNeedTrack reaches only the V53-to-V30 stage. dest is passed ByRef to the V23-to-V20 stage,
    ''' so that stage may replace the caller's reference as well as return the result.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As v2.DataObject.Device.UserAuth.CAuthSetting, _
                                       ByVal IsNeedTrack As Boolean) _
                                       As v2.DataObject.Device.UserAuth.CAuthSetting

        Dim oSourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
        Dim oDestV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting
        ' The intermediate destinations start as Nothing. What moves to the next stage is each
        ' stage's return value, not these variables.
        Dim oDestV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing

        oSourceV30 = UnityToUnity.V53toV30.UserAuth.CAuthSetting.ConvertItem(source, oDestV30, IsNeedTrack)
        Dim oDestV23_tmp As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
        oDestV23 = UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(oSourceV30, oDestV23_tmp)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(oDestV23, dest)

    End Function

    ''' <summary>
    ''' Takes a single domain-info object, yet it calls the ConvertList member of each stage. It
    ''' returns whatever the V23-to-V20 stage builds, with no caller-supplied destination.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                      As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        Dim oInstanceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim oInstanceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        oInstanceV30 = UnityToUnity.V53toV30.UserAuth.CAuthSetting.ConvertList(source)
        oInstanceV23 = UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(oInstanceV30)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(oInstanceV23)

    End Function

End Class
''' <summary>
''' Converts tracking collections, tracking items and their parameter objects. It uses the CTrack
''' classes of each stage, which are distinct from the CUser stages used further below.
''' </summary>
Public Class CTrack
    ''' <summary>
    ''' The whole list is converted to V30, then the whole result to V23, before any V20 entry is
    ''' produced.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection) _
                                           As v2.DataObject.Device.UserAuth.CTrackInfoCollection

        Dim colInstanceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
        Dim colInstanceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection

        colInstanceV30 = DataConvertV65.UnityToUnity.V53toV30.UserAuth.CTrack.CreateCollection(sourceList)
        colInstanceV23 = DataConvertV65.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(colInstanceV30)

        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(colInstanceV23)
    End Function

    ''' <summary>
    ''' The two earlier stages build fresh collections with CreateCollection. Only the final stage
    ''' sees destList and intStartIndex. The Integer it returns is passed back unchanged.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer

        Dim colInstanceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
        Dim colInstanceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection

        colInstanceV30 = DataConvertV65.UnityToUnity.V53toV30.UserAuth.CTrack.CreateCollection(sourceList)
        colInstanceV23 = DataConvertV65.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(colInstanceV30)

        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(colInstanceV23, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' dest is ByVal here, unlike the ByRef dest of the other item converters. If the V20 stage
    ''' replaces it, the caller does not see the replacement, so the return value is what should be
    ''' used.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo, _
                                        ByVal dest As v2.DataObject.Device.UserAuth.CTrackInfo) As v2.DataObject.Device.UserAuth.CTrackInfo

        Dim oInstanceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo

        ' Both intermediate stages get Nothing as their destination, so dest takes part only in
        ' the V23-to-V20 stage.
        oInstanceV23 = DataConvertV65.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(DataConvertV65.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)

        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(oInstanceV23, dest)

    End Function

    ''' <summary>
    ''' Same relay as CAuthSetting.ConvertItem, but with no option flag. The caller's dest is handed
    ''' ByRef only to the last stage.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, _
                                                ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting

        Dim oSourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
        Dim oDestV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
        Dim oDestV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing

        oSourceV30 = UnityToUnity.V53toV30.UserAuth.CTrack.ConvertTrackSetting(source, oDestV30)
        Dim oDestV23_tmp As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
        oDestV23 = UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(oSourceV30, oDestV23_tmp)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(oDestV23, dest)

    End Function

    ''' <summary>
    ''' Goes through the CTrack stages. CUser.ConvertTypeCounter takes the same types but goes
    ''' through the CUser stages instead.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, _
                                                ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

        Dim oSourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        Dim oDestV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        Dim oDestV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing

        oSourceV30 = UnityToUnity.V53toV30.UserAuth.CTrack.ConvertTypeCounter(source, oDestV30)
        Dim oDestV23_tmp As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
        oDestV23 = UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(oSourceV30, oDestV23_tmp)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(oDestV23, dest)

    End Function

    ''' <summary>
    ''' Goes through the CTrack stages. CUser.ConvertSizeCounter takes the same types but goes
    ''' through the CUser stages instead.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, _
                                                ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

        Dim oSourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        Dim oDestV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        Dim oDestV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing

        oSourceV30 = UnityToUnity.V53toV30.UserAuth.CTrack.ConvertSizeCounter(source, oDestV30)
        Dim oDestV23_tmp As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
        oDestV23 = UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(oSourceV30, oDestV23_tmp)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(oDestV23, dest)

    End Function

End Class
''' <summary>
''' Converts user collections, user items and user parameter objects. The methods that take
''' oAppOption forward it only to their V53-to-V30 stage, and the two counter methods take none.
''' </summary>
Public Class CUser
    ''' <summary>
    ''' Builds a fresh V20 collection. The V30 and V23 collections are complete before the final
    ''' stage starts.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                                            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                            As v2.DataObject.Device.UserAuth.CUserInfoCollection

        Dim colInstanceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
        Dim colInstanceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection

        colInstanceV30 = DataConvertV65.UnityToUnity.V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
        colInstanceV23 = DataConvertV65.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(colInstanceV30)

        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(colInstanceV23)
    End Function

    ''' <summary>
    ''' intStartIndex and destList are used only by the V23-to-V20 MoveCollection. oAppOption
    ''' affects only how the V30 collection is built.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                                          ByRef destList As v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

        Dim colInstanceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
        Dim colInstanceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection

        colInstanceV30 = DataConvertV65.UnityToUnity.V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
        colInstanceV23 = DataConvertV65.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(colInstanceV30)

        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(colInstanceV23, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' dest is ByVal, so if the V20 stage creates a new object, the caller gets it only through the
    ''' return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo, _
                                       ByVal dest As v2.DataObject.Device.UserAuth.CUserInfo, _
                                       ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObject.Device.UserAuth.CUserInfo

        Dim oInstanceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo

        ' The inner V53-to-V30 call, which takes oAppOption, runs first. Its result goes straight
        ' into V30-to-V23, and both stages get Nothing as the destination.
        oInstanceV23 = DataConvertV65.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(DataConvertV65.UnityToUnity.V53toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing)

        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(oInstanceV23, dest)

    End Function

    ''' <summary>
    ''' Same relay as the other ByRef converters. oAppOption is given to the first stage only, and
    ''' dest to the last.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting

        Dim oSourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
        Dim oDestV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
        Dim oDestV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing

        oSourceV30 = UnityToUnity.V53toV30.UserAuth.CUser.ConvertAuthUserSetting(source, oDestV30, oAppOption)
        Dim oDestV23_tmp As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
        oDestV23 = UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(oSourceV30, oDestV23_tmp)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(oDestV23, dest)

    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, _
                                                ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

        Dim oSourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        Dim oDestV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        Dim oDestV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing

        oSourceV30 = UnityToUnity.V53toV30.UserAuth.CUser.ConvertTypeCounter(source, oDestV30)
        Dim oDestV23_tmp As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
        oDestV23 = UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(oSourceV30, oDestV23_tmp)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(oDestV23, dest)

    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, _
                                                ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

        Dim oSourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        Dim oDestV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        Dim oDestV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing

        oSourceV30 = UnityToUnity.V53toV30.UserAuth.CUser.ConvertSizeCounter(source, oDestV30)
        Dim oDestV23_tmp As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
        oDestV23 = UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(oSourceV30, oDestV23_tmp)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(oDestV23, dest)
    End Function
End Class
End Namespace
End Namespace
