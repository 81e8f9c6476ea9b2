Imports sc = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports da = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports ac = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter
Imports act = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports app = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports v30 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV23.UserAuth
Namespace V30toV20.UserAuth
''' <summary>
''' Class of AuthSetting to convert from V30 to V20
''' </summary>
''' <remarks></remarks>
Public Class CAuthSetting
    ''' <summary>
    ''' Convert from Ver3.0 to  Ver2.0 AuthSetting object
    ''' </summary>
    ''' <param name="source">Source object to convert</param>
    ''' <param name="dest">Convert result object</param>
    ''' <returns>Converted object</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting) _
    As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting
        ' temp is a Nothing placeholder for the ByRef dest of the V30 to V23 step. It is not read
        ' afterwards; the returned V23 object is what moves on.
        Dim temp As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
        ' The V30 to V23 call is evaluated first as the argument. The caller's dest is used only
        ' by the V23 to V20 step, and its result is returned.
        Return v30.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(source, temp), dest)
    End Function
    ''' <summary>
    ''' Convert from Ver3.0 to  Ver2.0 of ActiveDirectoryDomainInfo object
    ''' </summary>
    ''' <param name="source">Source object to convert</param>
    ''' <returns>CActiveDirectoryDomainInfo to convert result </returns>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
    As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Active Directory domain data takes the same two hops as the auth setting. No dest is
        ' involved, so each call returns its own object.
        Return v30.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(source))
    End Function
End Class
''' <summary>
''' UserInfo to convert from V30 to V20
''' </summary>
''' <remarks></remarks>
Public Class CUser
    ''' <summary>
    ''' Convert from V3 to V2 UserInfoCollection object 
    ''' </summary>
    ''' <param name="sourceList">Source object to convert</param>
    ''' <returns>V20 object converted</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection) _
    As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection
        ' The user list is converted from V30 to V23 in full, and only then from V23 to V20. No
        ' app option is used on either hop in this direction.
        Return v30.CUser.CreateCollection( _
        DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(sourceList))
    End Function
    ''' <summary>
    ''' intStartIndex counts in the list after conversion to V23, since the whole source is
    ''' converted first. The count returned is the one from the V23 to V20 step.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, _
    ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
    ByVal intStartIndex As Integer) As Integer
        '----------------------------------------------------------------------------
        '	Move	source To dest
        '	Source	sourceList		:Source Object
        '			destList		:Out Object
        '			intStartIndex	:Convert Start Index
        '	Return					:Out Cout
        '----------------------------------------------------------------------------
        Return v30.CUser.MoveCollection( _
        DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(sourceList), _
        destList, intStartIndex)
    End Function

    ''' <summary>
    ''' Convert from V30 to V20 UserInfo object
    ''' </summary>
    ''' <param name="source">UserInfo object to convert</param>
    ''' <param name="dest">Converted object</param>
    ''' <returns>Converted object</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo, _
    ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo
        ' The first hop always gets Nothing as its dest, so its V23 user is a new temporary. dest
        ' is ByVal here, so the caller's variable is not replaced.
        Return v30.CUser.ConvertItem( _
        DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(source, Nothing), dest)
    End Function

    ''' <summary>
    ''' Convert from V30 to V20 object AuthUserSetting
    ''' </summary>
    ''' <param name="source">the object need to convert</param>
    ''' <param name="dest">the object score the value converted</param>
    ''' <returns>the value converted</returns>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, _
    ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting

        ' The V23 setting is a temporary made without a dest. Only the second hop sees the
        ' caller's dest.
        Dim oTempObject As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
        ' The V20 result comes from the V23 temporary alone, so fields that V23 lacks cannot reach
        ' the V20 object.
        Dim oConvertObject As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting = _
        v30.CUser.ConvertAuthUserSetting(oTempObject, dest)
        Return oConvertObject

    End Function

    ''' <summary>
    ''' Convert from V30 to V20 object TypeCounter
    ''' </summary>
    ''' <param name="source">the object need to convert</param>
    ''' <param name="dest">the object score the value converted</param>
    ''' <returns>the value converted</returns>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, _
    ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
        ' The type counter is converted like the auth user setting: first to a V23 temporary, then
        ' to V20.
        Dim oTempObject As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
        Dim oConvertObject As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter = _
        v30.CUser.ConvertTypeCounter(oTempObject, dest)
        Return oConvertObject
    End Function
    ''' <summary>
    ''' Convert from V30 to V20 object SizeCounter
    ''' </summary>
    ''' <param name="source">the object need to convert</param>
    ''' <param name="dest">the object score the value converted</param>
    ''' <returns>the value converted</returns>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, _
    ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
        ' The size counter takes the same two hops, with the caller's dest passed only to the V23
        ' to V20 step.
        Dim oTempObject As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
        Dim oConvertObject As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter = _
        v30.CUser.ConvertSizeCounter(oTempObject, dest)
        Return oConvertObject
    End Function

End Class
''' <summary>
''' TrackInfo to convert from V30 to V20
''' </summary>
''' <remarks></remarks>
Public Class CTrack
    ''' <summary>
    ''' Convert from V3 to V2 TrackInfoCollection object
    ''' </summary>
    ''' <param name="sourceList">Source object to convert</param>
    ''' <returns>V20 object converted</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection) _
    As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection
        ' Track collections are converted to V23 in full before the V23 to V20 step builds the
        ' result.
        Return v30.CTrack.CreateCollection( _
        DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList))
    End Function

    ''' <summary>
    ''' Convert from V3 to V2 TrackInfoCollection object
    ''' </summary>
    ''' <param name="sourceList">Source object to convert</param>
    ''' <param name="destList">Destination object to convert</param>
    ''' <param name="intStartIndex">Start index to convert</param>
    ''' <returns>Status</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
    ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
    ByVal intStartIndex As Integer) As Integer
        '----------------------------------------------------------------------------
        '	Move	source To dest
        '	Source	sourceList		:Source Object
        '			destList		:Out Object
        '			intStartIndex	:Convert Start Index
        '	Return					:Out Cout
        '----------------------------------------------------------------------------
        Return v30.CTrack.MoveCollection( _
        DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList), _
        destList, intStartIndex)
    End Function

    ''' <summary>
    ''' Convert from V30 to V20 TrackInfo object
    ''' </summary>
    ''' <param name="source">TrackInfo object to convert</param>
    ''' <param name="dest">Destination object to convert</param>
    ''' <returns>Converted object</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo, _
    ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo
        ' Nothing is given as the first hop's dest. dest is ByVal, so the caller's variable keeps
        ' its value whatever the callee does.
        Return v30.CTrack.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(source, Nothing), dest)
    End Function
    ''' <summary>
    ''' Convert from V30 to V20 TypeCounter object
    ''' </summary>
    ''' <param name="source">TypeCounter needed to convert</param>
    ''' <param name="dest">TypeCounter convert result</param>
    ''' <returns>TypeCounter have been converted</returns>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, _
    ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
        ' oTempObject starts as Nothing, so the first hop is not given an existing V23 counter to
        ' fill.
        Dim oTempObject As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
        ' The inner V30 to V23 call runs first, and its return value, not oTempObject, feeds the
        ' V23 to V20 step.
        Dim oConvertObject As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter = _
        v30.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(source, oTempObject), dest)
        Return oConvertObject
    End Function

    ''' <summary>
    ''' Convert from V30 to V20 TrackSetting object
    ''' </summary>
    ''' <param name="source">TrackSetting object need to convert</param>
    ''' <param name="dest">TrackSetting object have been converted</param>
    ''' <returns>TrackSetting object</returns>
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, _
     ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting

        ' The track setting temporary starts as Nothing, as for the counters in this class.
        Dim oTempObject As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
        ' The caller's dest is touched only by the V23 to V20 step; the V30 to V23 step works from
        ' source alone.
        Dim oConvertObject As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting = _
        v30.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(source, oTempObject), dest)
        Return oConvertObject

    End Function
    ''' <summary>
    ''' Convert V30 to V20 SizeCounter object
    ''' </summary>
    ''' <param name="source">SizeCounter object to convert</param>
    ''' <param name="dest">SizeCounter object converted</param>
    ''' <returns>SizeCounter object converted</returns>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, _
    ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
        ' The size counter temporary starts as Nothing, so the first hop always works without an
        ' existing V23 object.
        Dim oTempObject As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
        Dim oConvertObject As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter = _
        v30.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(source, oTempObject), dest)
        Return oConvertObject
    End Function

End Class
End Namespace
