' Converts user authentication, tracking and user data from the V23 model to V34 by chaining each
' V23toV30 converter into the matching V30toV34 converter. In every method, the V30 object exists
' only between the two calls, and the V34 result is always produced by the V30toV34 layer.
' Collection methods convert the whole V23 list to V30 up front. MoveCollection then lets the
' second layer place the items from a start index and return its integer result. The item and
' parameter methods pass a Nothing V30 destination to the first stage and forward the caller's V34
' destination to the second.
#Region " Imports "
Imports DataObjectV4 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
#End Region

Namespace V23toV34.UserAuth
''' <summary>
''' Converts authentication settings and Active Directory domain information through the V30
''' intermediate.
''' </summary>
Public Class CAuthSetting
#Region " Convert to objectUser "
    ''' <summary>
    ''' The V30 setting returned by the first stage becomes the source of the second. dest is passed
    ''' ByRef, so the V30toV34 converter can create or replace the caller's object.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV23.CAuthSetting, _
                                       ByRef dest As DataObjectV4.CAuthSetting) As DataObjectV4.CAuthSetting
        Dim destV30 As DataObjectV30.CAuthSetting = Nothing
        Return V4.DataConvertV422.UnityToUnity.V30toV34.UserAuth.CAuthSetting.ConvertItem(V4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, destV30), dest)
    End Function


    ''' <summary>
    ''' Converts domain info in two stages, giving the first a Nothing V30 target and forwarding the
    ''' caller's V34 target ByRef to the second.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV23.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV4.Parameter.CActiveDirectoryDomainInfo) As DataObjectV4.Parameter.CActiveDirectoryDomainInfo
        Dim destV30 As DataObjectV30.Parameter.CActiveDirectoryDomainInfo = Nothing
        Return V4.DataConvertV422.UnityToUnity.V30toV34.UserAuth.CAuthSetting.ConvertList(V4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, destV30), dest)
    End Function
#End Region
End Class
''' <summary>
''' Converts tracking information, including its collections, settings and type and size counters,
''' from V23 to V34 through V30.
''' </summary>
Public Class CTrack
#Region " Convert to objecTrack "

    Public Shared Function CreateCollection( _
    ByVal sourceList As DataObjectV23.CTrackInfoCollection _
              ) As DataObjectV4.CTrackInfoCollection
        Dim destList As DataObjectV4.CTrackInfoCollection
        ' The inner call builds a complete V30 track collection, and the outer call converts that
        ' to the returned V34 collection.
        destList = V4.DataConvertV422.UnityToUnity.V30toV34.UserAuth.CTrack.CreateCollection(V4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList))
        Return destList
    End Function


    Public Shared Function MoveCollection( _
                ByVal sourceList As DataObjectV23.CTrackInfoCollection, _
                ByRef destList As DataObjectV4.CTrackInfoCollection, _
                ByVal intStartIndex As Integer _
                          ) As Integer
        ' Holds the fully converted V30 copy of sourceList, which is then moved into destList
        ' starting at intStartIndex.
        Dim sourceV30 As DataObjectV30.CTrackInfoCollection
        sourceV30 = V4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)

        Return V4.DataConvertV422.UnityToUnity.V30toV34.UserAuth.CTrack.MoveCollection(sourceV30, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' dest is taken ByVal, so any new object the second stage creates reaches the caller only
    ''' through the return value, and the caller's variable is left unchanged.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV23.CTrackInfo, _
                                       ByVal dest As DataObjectV4.CTrackInfo) As DataObjectV4.CTrackInfo
        Return V4.DataConvertV422.UnityToUnity.V30toV34.UserAuth.CTrack.ConvertItem(V4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing), dest)

    End Function


    ''' <summary>
    ''' Converts the track setting in two stages, sharing the ByRef pattern used by the other
    ''' parameter methods.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV23.Parameter.CTrackSetting, ByRef dest As DataObjectV4.Parameter.CTrackSetting) As DataObjectV4.Parameter.CTrackSetting
        Dim destV30 As DataObjectV30.Parameter.CTrackSetting = Nothing
        Return V4.DataConvertV422.UnityToUnity.V30toV34.UserAuth.CTrack.ConvertTrackSetting(V4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, destV30), dest)
    End Function

    ''' <summary>
    ''' Converts track type counters using the CTrack converters of both stages.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV23.Parameter.CTypeCounter, ByRef dest As DataObjectV4.Parameter.CTypeCounter) As DataObjectV4.Parameter.CTypeCounter
        Dim destV30 As DataObjectV30.Parameter.CTypeCounter = Nothing
        Return V4.DataConvertV422.UnityToUnity.V30toV34.UserAuth.CTrack.ConvertTypeCounter(V4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, destV30), dest)
    End Function

    ''' <summary>
    ''' Converts track size counters, with dest passed through by reference to the V30toV34 step.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV23.Parameter.CSizeCounter, ByRef dest As DataObjectV4.Parameter.CSizeCounter) As DataObjectV4.Parameter.CSizeCounter
        Dim destV30 As DataObjectV30.Parameter.CSizeCounter = Nothing
        Return V4.DataConvertV422.UnityToUnity.V30toV34.UserAuth.CTrack.ConvertSizeCounter(V4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, destV30), dest)
    End Function

#End Region
End Class

''' <summary>
''' Converts user information, its collections and per-user counters from V23 to V34 through V30.
''' </summary>
Public Class CUser
#Region " Convert to objecUser "

    Public Shared Function CreateCollection( _
    ByVal sourceList As DataObjectV23.CUserInfoCollection _
              ) As DataObjectV4.CUserInfoCollection
        Dim destList As DataObjectV4.CUserInfoCollection
        ' Nests the two stages so the whole V30 user collection is built before the V34 collection
        ' is created from it.
        destList = V4.DataConvertV422.UnityToUnity.V30toV34.UserAuth.CUser.CreateCollection(V4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList))
        Return destList
    End Function


    Public Shared Function MoveCollection( _
                ByVal sourceList As DataObjectV23.CUserInfoCollection, _
                ByRef destList As DataObjectV4.CUserInfoCollection, _
                ByVal intStartIndex As Integer _
                          ) As Integer
        ' Converts the whole source list to V30 immediately. The V30toV34 MoveCollection then
        ' places the items into destList from intStartIndex and returns its integer result
        ' unchanged.
        Dim sourceV30 As DataObjectV30.CUserInfoCollection = V4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
        Return V4.DataConvertV422.UnityToUnity.V30toV34.UserAuth.CUser.MoveCollection(sourceV30, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' As with CTrack.ConvertItem, dest is ByVal, so callers must use the returned object rather
    ''' than expect their variable to change.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV23.CUserInfo, _
        ByVal dest As DataObjectV4.CUserInfo) As DataObjectV4.CUserInfo
        Return V4.DataConvertV422.UnityToUnity.V30toV34.UserAuth.CUser.ConvertItem(V4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing), dest)
    End Function

    ''' <summary>
    ''' Converts the authentication user setting in two stages, with destV30 starting as Nothing.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV23.Parameter.CAuthUserSetting, ByRef dest As DataObjectV4.Parameter.CAuthUserSetting) As DataObjectV4.Parameter.CAuthUserSetting
        Dim destV30 As DataObjectV30.Parameter.CAuthUserSetting = Nothing
        Return V4.DataConvertV422.UnityToUnity.V30toV34.UserAuth.CUser.ConvertAuthUserSetting(V4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, destV30), dest)
    End Function

    ''' <summary>
    ''' Uses the CUser converters, not the CTrack ones, for both stages of user type counter
    ''' conversion.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV23.Parameter.CTypeCounter, ByRef dest As DataObjectV4.Parameter.CTypeCounter) As DataObjectV4.Parameter.CTypeCounter
        Dim destV30 As DataObjectV30.Parameter.CTypeCounter = Nothing
        Return V4.DataConvertV422.UnityToUnity.V30toV34.UserAuth.CUser.ConvertTypeCounter(V4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, destV30), dest)
    End Function

    ''' <summary>
    ''' Converts user size counters in two stages through CUser, forwarding dest ByRef to the final
    ''' stage.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV23.Parameter.CSizeCounter, ByRef dest As DataObjectV4.Parameter.CSizeCounter) As DataObjectV4.Parameter.CSizeCounter
        Dim destV30 As DataObjectV30.Parameter.CSizeCounter = Nothing
        Return V4.DataConvertV422.UnityToUnity.V30toV34.UserAuth.CUser.ConvertSizeCounter(V4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, destV30), dest)
    End Function
#End Region
End Class


End Namespace
