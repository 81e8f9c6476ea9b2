' Converts V69 device data objects to V20 ones. Apart from DeviceToV20, which copies six fields
' directly, every method here converts in three hops: a V69toV30 converter, then a V30toV23
' converter, then a V23toV20 converter, each taking the previous hop's result as its source. Only
' the first hop receives the oAppOption or IsNeedTrack argument. Where a hop takes a destination,
' the first two are given Nothing and the caller's destination reaches only the last hop, so the
' V20 result is shaped by what the V23toV20 converter does with it.
Namespace V69toV20

    Public Class CConvertDevice
        ''' <summary>
        ''' Builds a new V20 device and copies firmware version, host address, MAC address, model
        ''' name, system name and system object ID across unchanged; no other V69 property is read,
        ''' so everything else keeps the new V20 object's initial values.
        ''' </summary>
        Public Shared Function DeviceToV20(ByVal _Device As v4.DataObjectV69.CDevice) As v2.DataObject.CDevice
            Dim _result As New v2.DataObject.CDevice()
            _result.FWVersion = _Device.FWVersion
            _result.HostAddress = _Device.HostAddress
            _result.MacAddress = _Device.MacAddress
            _result.ModelName = _Device.ModelName
            _result.SysName = _Device.SysName
            _result.SysObjectId = _Device.SysObjectId
            Return _result
        End Function


        ''' <summary>
        ''' Goes from V69 to V30 with oAppOption, then from V30 to V23, and finishes with the
        ''' V23toV20 method named DataDataToV23, whose return type is the V20 device data; no hop
        ''' takes a destination object, so each hop's output is the next hop's only input.
        ''' </summary>
        Public Shared Function DataDataToV20(ByVal source As v4.DataObjectV69.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObject.Device.CDeviceData
            Dim tmpV23 As v2.DataObjectV23.Device.CDeviceData = v4.DataConvertV69.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(v4.DataConvertV69.UnityToUnity.V69toV30.CConvertDevice.DataDataToV30(source, oAppOption))
            Return v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(tmpV23)
        End Function
    End Class

End Namespace

Namespace V69toV20.UserAuth
    ''' <summary>
    ''' ユーザー認証
    ''' </summary>
    ''' <remarks>削除予定</remarks>
    Public Class CAuthSetting
        ''' <summary>
        ''' IsNeedTrack is used only by the first hop, and the first two hops are handed Nothing as
        ''' their destination; dest is declared ByRef here and forwarded to the final V23toV20 step
        ''' alone, so only that step can update the caller's variable.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV69.Device.UserAuth.CAuthSetting, ByRef dest As v2.DataObject.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As v2.DataObject.Device.UserAuth.CAuthSetting
            Dim tmpV23 As v2.DataObjectV23.Device.UserAuth.CAuthSetting = v4.DataConvertV69.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(v4.DataConvertV69.UnityToUnity.V69toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(tmpV23, dest)
        End Function

        ''' <summary>
        ''' Converts one Active Directory domain info object through the same three ConvertList
        ''' hops, with no destination or option argument at any hop.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v4.DataObjectV69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim tmpV23 As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = v4.DataConvertV69.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(v4.DataConvertV69.UnityToUnity.V69toV30.UserAuth.CAuthSetting.ConvertList(source))
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(tmpV23)
        End Function

    End Class
    ''' <summary>
    ''' ユーザー認証 トラック
    ''' </summary>
    ''' <remarks>削除予定</remarks>
    Public Class CTrack
        ''' <summary>
        ''' No existing collection is passed to any hop, so the returned V20 collection comes solely
        ''' from the last CreateCollection call, built from the V23 intermediate list.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV69.Device.UserAuth.CTrackInfoCollection) As v2.DataObject.Device.UserAuth.CTrackInfoCollection
            Dim tmpV23 As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = v4.DataConvertV69.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(v4.DataConvertV69.UnityToUnity.V69toV30.UserAuth.CTrack.CreateCollection(sourceList))
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(tmpV23)
        End Function

        ''' <summary>
        ''' The whole source list passes through the first two hops with CreateCollection, and
        ''' intStartIndex is applied only by the last hop against the V23 intermediate list; with an
        ''' index of 5, positions are counted in that V23 list, and items before it still go through
        ''' the first two hops. The returned integer comes straight from the last hop.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV69.Device.UserAuth.CTrackInfoCollection, ByRef destList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim tmpV23 As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = v4.DataConvertV69.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(v4.DataConvertV69.UnityToUnity.V69toV30.UserAuth.CTrack.CreateCollection(sourceList))
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(tmpV23, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Unlike the ByRef siblings, dest is ByVal here, so if the final step assigns a new object
        ''' to it the caller's variable is left unchanged and only the returned object carries the
        ''' result.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV69.Device.UserAuth.CTrackInfo, ByVal dest As v2.DataObject.Device.UserAuth.CTrackInfo) As v2.DataObject.Device.UserAuth.CTrackInfo
            Dim tmpV23 As v2.DataObjectV23.Device.UserAuth.CTrackInfo = v4.DataConvertV69.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(v4.DataConvertV69.UnityToUnity.V69toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(tmpV23, dest)
        End Function

        ''' <summary>
        ''' Track settings follow the ByRef pattern: Nothing goes into the V69toV30 and V30toV23
        ''' steps, and the caller's dest goes into the V23toV20 step.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As v4.DataObjectV69.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
            Dim tmpV23 As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = v4.DataConvertV69.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(v4.DataConvertV69.UnityToUnity.V69toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(tmpV23, dest)
        End Function

        ''' <summary>
        ''' Every hop uses its CTrack converter; CUser has a method taking the same parameter types
        ''' that runs the CUser converters instead, so which class is called decides which chain
        ''' runs.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            Dim tmpV23 As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = v4.DataConvertV69.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(v4.DataConvertV69.UnityToUnity.V69toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(tmpV23, dest)
        End Function

        ''' <summary>
        ''' Size-counter counterpart of ConvertTypeCounter, with the same ordering: Nothing into the
        ''' first two hops, the caller's dest into the last.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV69.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            Dim tmpV23 As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = v4.DataConvertV69.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(v4.DataConvertV69.UnityToUnity.V69toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(tmpV23, dest)
        End Function
    End Class

    ''' <summary>
    ''' ユーザー認証 ユーザー
    ''' </summary>
    ''' <remarks>削除予定</remarks>
    Public Class CUser
        ''' <summary>
        ''' oAppOption is used only by the V69toV30 hop; the V30toV23 and V23toV20 CreateCollection
        ''' calls take just the previous hop's collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV69.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObject.Device.UserAuth.CUserInfoCollection
            Dim tmpV23 As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = v4.DataConvertV69.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(v4.DataConvertV69.UnityToUnity.V69toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(tmpV23)
        End Function

        ''' <summary>
        ''' As in CTrack.MoveCollection, the full list is converted to V23 first and intStartIndex
        ''' is applied only at the last hop; oAppOption again reaches only the first hop.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV69.Device.UserAuth.CUserInfoCollection, ByRef destList As v2.DataObject.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            Dim tmpV23 As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = v4.DataConvertV69.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(v4.DataConvertV69.UnityToUnity.V69toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(tmpV23, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest is ByVal, as in CTrack.ConvertItem, so a replacement object made by the last step
        ''' is visible only through the return value; oAppOption goes to the first hop.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV69.Device.UserAuth.CUserInfo, ByVal dest As v2.DataObject.Device.UserAuth.CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObject.Device.UserAuth.CUserInfo
            Dim tmpV23 As v2.DataObjectV23.Device.UserAuth.CUserInfo = v4.DataConvertV69.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(v4.DataConvertV69.UnityToUnity.V69toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(tmpV23, dest)
        End Function

        ''' <summary>
        ''' oAppOption goes into the first hop, the first two hops get Nothing as their destination,
        ''' and the caller's ByRef dest goes into the last.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v4.DataObjectV69.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
            Dim tmpV23 As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = v4.DataConvertV69.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(v4.DataConvertV69.UnityToUnity.V69toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(tmpV23, dest)
        End Function

        ''' <summary>
        ''' Uses the CUser converters at each hop; CTrack.ConvertTypeCounter takes the same types
        ''' but runs the CTrack chain.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            Dim tmpV23 As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = v4.DataConvertV69.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(v4.DataConvertV69.UnityToUnity.V69toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(tmpV23, dest)
        End Function

        ''' <summary>
        ''' Size-counter counterpart of the method above, also bound to the CUser converter at every
        ''' hop.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV69.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            Dim tmpV23 As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = v4.DataConvertV69.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(v4.DataConvertV69.UnityToUnity.V69toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(tmpV23, dest)
        End Function
    End Class
End Namespace
