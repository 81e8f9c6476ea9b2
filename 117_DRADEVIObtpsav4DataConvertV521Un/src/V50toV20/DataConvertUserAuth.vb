Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports V20 = DRADEVIO.bt.psa.v2.DataObject
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports V23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20

Namespace V50toV20
    Namespace UserAuth
        ''' <summary>
        ''' Converts auth settings and Active Directory domain info from V5.0 to V2.0 by chaining
        ''' the V5.0 to V3.0, V3.0 to V2.3 and V2.3 to V2.0 converters.
        ''' </summary>
        Public Class CAuthSetting
            ''' <summary>
            ''' Convert user auth information (Function setting)
            ''' </summary>
            ''' <param name="source">the source function convert from</param>
            ''' <param name="dest">return an object if success; nothing if error or dest existed</param>
            ''' <param name="IsNeedTrack">Is System Need Track</param>
            ''' <returns>New auth setting</returns>
            ''' <remarks></remarks>
            Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CAuthSetting, ByRef dest As V20.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As V20.Device.UserAuth.CAuthSetting
                ' Both inner steps get Nothing as dest, so each builds a new intermediate object.
                ' Only the last step sees the caller's dest. Only the V5.0 to V3.0 step uses
                ' IsNeedTrack.
                Dim oResult As V23.Device.UserAuth.CAuthSetting = V30toV23.UserAuth.CAuthSetting.ConvertItem(V50toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack), Nothing)
                'boundary convert to new version
                Return V23toV20.UserAuth.CAuthSetting.ConvertItem(oResult, dest)
            End Function

            ''' <summary>
            ''' ConvertList CACAuthDomainInfo 
            ''' </summary>
            ''' <param name="source">List that need convert</param>
            ''' <returns>CActiveDirectoryDomainInfo</returns>
            ''' <remarks></remarks>
            Public Shared Function ConvertList(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V20.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
                'Convert list
                Dim oList As V23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = V30toV23.UserAuth.CAuthSetting.ConvertList(V50toV30.UserAuth.CAuthSetting.ConvertList(source))
                'boundary convert to new version
                Return V23toV20.UserAuth.CAuthSetting.ConvertList(oList)
            End Function
        End Class

        ''' <summary>
        ''' Converts account tracking data from V5.0 to V2.0. Every method runs the same three-step
        ''' chain.
        ''' </summary>
        Public Class CTrack
#Region "Convert Collection"
            ''' <summary>
            ''' Convert to Collection
            ''' </summary>
            ''' <param name="sourceList">List that captured accounts will be convert from</param>
            ''' <returns>New trackinfo collection</returns>
            ''' <remarks></remarks>
            Public Shared Function CreateCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CTrackInfoCollection) As V20.Device.UserAuth.CTrackInfoCollection
                ' sourceList passes through a V3.0 and a V2.3 collection before the final V2.0
                ' collection is built.
                Dim oResultList As V23.Device.UserAuth.CTrackInfoCollection = V30toV23.UserAuth.CTrack.CreateCollection(V50toV30.UserAuth.CTrack.CreateCollection(sourceList))
                'boundary convert to new version
                Return V23toV20.UserAuth.CTrack.CreateCollection(oResultList)
            End Function

            ''' <summary>
            ''' Move collection information
            ''' </summary>
            ''' <param name="sourceList">List that info will be convert from</param>
            ''' <param name="destList">Destination list that info will be move to</param>
            ''' <param name="intStartIndex">Start index of destination list</param>
            ''' <returns>Number of moved items</returns>
            ''' <remarks></remarks>
            Public Shared Function MoveCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CTrackInfoCollection, ByRef destList As V20.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
                ' The inner steps only build new intermediate collections. destList and
                ' intStartIndex are used by the last step alone, so the returned count is whatever
                ' that step reports.
                Dim oResultList As V23.Device.UserAuth.CTrackInfoCollection = V30toV23.UserAuth.CTrack.CreateCollection(V50toV30.UserAuth.CTrack.CreateCollection(sourceList))
                'boundary convert to new version
                Return V23toV20.UserAuth.CTrack.MoveCollection(oResultList, destList, intStartIndex)
            End Function
#End Region

#Region "Convert Item"
            ''' <summary>
            ''' Convert track information
            ''' </summary>
            ''' <param name="source">info will be convert from</param>
            ''' <param name="dest">the place keep destination info after convert done</param>
            ''' <returns>Converted track information</returns>
            ''' <remarks></remarks>
            Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CTrackInfo, ByVal dest As V20.Device.UserAuth.CTrackInfo) As V20.Device.UserAuth.CTrackInfo
                ' dest is ByVal here, unlike the ByRef siblings. If the last step replaces it, the
                ' caller's variable is not updated, so callers must take the returned object.
                Dim oResult As V23.Device.UserAuth.CTrackInfo = V30toV23.UserAuth.CTrack.ConvertItem(V50toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)
                'boundary convert to new version
                Return V23toV20.UserAuth.CTrack.ConvertItem(oResult, dest)
            End Function

            ''' <summary>
            ''' Convert Track setting information
            ''' </summary>
            ''' <param name="source">info will be convert from</param>
            ''' <param name="dest">the place keep destination info after convert done</param>
            ''' <returns>Converted track setting</returns>
            ''' <remarks></remarks>
            Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As V20.Device.UserAuth.Parameter.CTrackSetting) As V20.Device.UserAuth.Parameter.CTrackSetting
                ' Both inner steps start from Nothing. Only the final step can reuse dest, and
                ' since dest is ByRef, whatever that step assigns to it reaches the caller.
                Dim oResult As V23.Device.UserAuth.Parameter.CTrackSetting = V30toV23.UserAuth.CTrack.ConvertTrackSetting(V50toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing)
                'boundary convert to new version
                Return V23toV20.UserAuth.CTrack.ConvertTrackSetting(oResult, dest)
            End Function

            ''' <summary>
            ''' Convert type counter information (setting of Connected account)
            ''' </summary>
            ''' <param name="source">info will be convert from</param>
            ''' <param name="dest">the place keep destination info after convert done</param>
            ''' <returns>Converted type counter</returns>
            ''' <remarks></remarks>
            Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V20.Device.UserAuth.Parameter.CTypeCounter) As V20.Device.UserAuth.Parameter.CTypeCounter
                ' This routes through the CTrack converters at every stage for the connected
                ' account counter. CUser has a method with the same signature for the guest
                ' account, so the type alone does not tell the two apart.
                Dim oResult As V23.Device.UserAuth.Parameter.CTypeCounter = V30toV23.UserAuth.CTrack.ConvertTypeCounter(V50toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing)
                'boundary convert to new version
                Return V23toV20.UserAuth.CTrack.ConvertTypeCounter(oResult, dest)
            End Function

            ''' <summary>
            ''' Convert Size counter information (setting of Connected account)
            ''' </summary>
            ''' <param name="source">info will be convert from</param>
            ''' <param name="dest">the place keep destination info after convert done</param>
            ''' <returns>Converted size counter</returns>
            ''' <remarks></remarks>
            Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V20.Device.UserAuth.Parameter.CSizeCounter) As V20.Device.UserAuth.Parameter.CSizeCounter
                ' Same pattern as ConvertTypeCounter: CTrack converters throughout, with the
                ' caller's dest used only at the V2.3 to V2.0 step.
                Dim oResult As V23.Device.UserAuth.Parameter.CSizeCounter = V30toV23.UserAuth.CTrack.ConvertSizeCounter(V50toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing)
                'boundary convert to new version
                Return V23toV20.UserAuth.CTrack.ConvertSizeCounter(oResult, dest)
            End Function
#End Region
        End Class

        ''' <summary>
        ''' Converts user and guest account data from V5.0 to V2.0. oAppOption is passed only into
        ''' the V5.0 to V3.0 step; the later steps take no option.
        ''' </summary>
        Public Class CUser
#Region "Convert Collection"

            ''' <summary>
            ''' Convert to Collection
            ''' </summary>
            ''' <param name="sourceList">List that captured accounts will be convert from</param>
            ''' <returns>New usrinfo collection</returns>
            ''' <remarks></remarks>
            Public Shared Function CreateCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CUserInfoCollection, _
                                                     ByVal oAppOption As CAppOption) As V20.Device.UserAuth.CUserInfoCollection
                ' The first step consumes oAppOption. The V3.0 to V2.3 and V2.3 to V2.0 collection
                ' builds receive no option.
                Dim oResultList As V23.Device.UserAuth.CUserInfoCollection = V30toV23.UserAuth.CUser.CreateCollection(V50toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
                'boundary convert to new version
                Return V23toV20.UserAuth.CUser.CreateCollection(oResultList)
            End Function

            ''' <summary>
            ''' Move collection information
            ''' </summary>
            ''' <param name="sourceList">List that info will be convert from</param>
            ''' <param name="destList">Destination list that info will be move to</param>
            ''' <param name="intStartIndex">Start index of destination list</param>
            ''' <param name="oAppOption">Information about license</param>
            ''' <returns>Number of moved items</returns>
            ''' <remarks></remarks>
            Public Shared Function MoveCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CUserInfoCollection, _
                                                  ByRef destList As V20.Device.UserAuth.CUserInfoCollection, _
                                                  ByVal intStartIndex As Integer, _
                                                  ByVal oAppOption As CAppOption) As Integer
                ' As in CTrack.MoveCollection, the intermediate collections are new, and only the
                ' final step writes into destList from intStartIndex.
                Dim oResultList As V23.Device.UserAuth.CUserInfoCollection = V30toV23.UserAuth.CUser.CreateCollection(V50toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))
                'boundary convert to new version
                Return V23toV20.UserAuth.CUser.MoveCollection(oResultList, destList, intStartIndex)
            End Function
#End Region

#Region "Convert Item"
            ''' <summary>
            ''' Convert user information
            ''' </summary>
            ''' <param name="source">info will be convert from</param>
            ''' <param name="dest">the place keep destination info after convert done</param>
            ''' <param name="oAppOption">Information about license</param>
            ''' <returns>Converted user information</returns>
            ''' <remarks></remarks>
            Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CUserInfo, ByVal dest As V20.Device.UserAuth.CUserInfo, _
                                               ByVal oAppOption As CAppOption) As V20.Device.UserAuth.CUserInfo
                ' dest is ByVal, so a replacement object made by the last step is not seen by the
                ' caller. Use the return value.
                Dim oResult As V23.Device.UserAuth.CUserInfo = V30toV23.UserAuth.CUser.ConvertItem(V50toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing)
                'boundary convert to new version
                Return V23toV20.UserAuth.CUser.ConvertItem(oResult, dest)
            End Function

            ''' <summary>
            ''' Convert Authuser information information (setting of user authentication and account track)
            ''' </summary>
            ''' <param name="source">info will be convert from</param>
            ''' <param name="dest">the place keep destination info after convert done</param>
            ''' <param name="oAppOption">Information about license</param>
            ''' <returns>Converted auth user setting</returns>
            ''' <remarks></remarks>
            Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As V20.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                          ByVal oAppOption As CAppOption) As V20.Device.UserAuth.Parameter.CAuthUserSetting
                ' Covers both user authentication and account tracking settings. Both inner steps
                ' start from Nothing. Because dest is ByRef, whatever the last step assigns to it
                ' reaches the caller.
                Dim oResult As V23.Device.UserAuth.Parameter.CAuthUserSetting = V30toV23.UserAuth.CUser.ConvertAuthUserSetting(V50toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption), Nothing)
                'boundary convert to new version
                Return V23toV20.UserAuth.CUser.ConvertAuthUserSetting(oResult, dest)
            End Function

            ''' <summary>
            ''' Convert Typecounter information (setting of Guest account)
            ''' </summary>
            ''' <param name="source">info will be convert from</param>
            ''' <param name="dest">the place keep destination info after convert done</param>
            ''' <returns>Converted type counter</returns>
            ''' <remarks></remarks>
            Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V20.Device.UserAuth.Parameter.CTypeCounter) As V20.Device.UserAuth.Parameter.CTypeCounter
                ' Goes through the CUser converters at every stage for the guest account counter.
                ' The same-typed CTrack.ConvertTypeCounter is for the connected account.
                Dim oResult As V23.Device.UserAuth.Parameter.CTypeCounter = V30toV23.UserAuth.CUser.ConvertTypeCounter(V50toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing)
                'boundary convert to new version
                Return V23toV20.UserAuth.CUser.ConvertTypeCounter(oResult, dest)
            End Function

            ''' <summary>
            ''' Convert Size Counter  information (setting of Guest account)
            ''' </summary>
            ''' <param name="source">info will be convert from</param>
            ''' <param name="dest">the place keep destination info after convert done</param>
            ''' <returns>Converted size counter</returns>
            ''' <remarks></remarks>
            Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V20.Device.UserAuth.Parameter.CSizeCounter) As V20.Device.UserAuth.Parameter.CSizeCounter
                ' Guest account size counter, using the same chain as ConvertTypeCounter, with
                ' dest used only at the final step.
                Dim oResult As V23.Device.UserAuth.Parameter.CSizeCounter = V30toV23.UserAuth.CUser.ConvertSizeCounter(V50toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing)
                'boundary convert to new version
                Return V23toV20.UserAuth.CUser.ConvertSizeCounter(oResult, dest)
            End Function
#End Region
        End Class
    End Namespace
End Namespace
