Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter

Namespace V20toV40.UserAuth

''' <summary>
''' Bridges V2.0 user data to V4.0 by chaining V2.0 to V2.3, V2.3 to V3.0 and V3.0 to V4.0. Each hop
''' reuses the single-step converter, so this class holds no mapping rules of its own.
''' </summary>
Public Class CUser
    ''' <summary>
    ''' Convert for create object data
    ''' </summary>
    ''' <param name="sourceList">source object list</param>
    ''' <remarks>Convert from object type V2.0 to V4.0</remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfoCollection
        Dim objV3UserInfoCollection As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection         'Object as V3 object type
        Dim objV4UserInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfoCollection         'Object as V4 object type

        ' The inner V2.0 to V2.3 call runs first. Its output is the only input of the V2.3 to V3.0
        ' step, so the steps must stay in this order.
        objV3UserInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
        'Convert for create object data
        objV4UserInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV40.UserAuth.CUser.CreateCollection(objV3UserInfoCollection)

        Return objV4UserInfoCollection

    End Function
    ''' <summary>
    ''' Convert for moving or inserting data into another object
    ''' </summary>
    ''' <param name="sourceList">source object list</param>
    ''' <param name="destList">destination object list</param>
    ''' <param name="intStartIndex">insert index</param>
    ''' <remarks>Convert from object type V2.0 to V4.0</remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim intInsertCout As Integer                                                                    'Count of Collection data
        ' The V3.0 collection built below is a temporary made only from sourceList.
        Dim objV3UserInfoCollection As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection    'Object as V3 object type

        'Convert for moving or inserting data into another object
        objV3UserInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                                                                        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
        ' destList is touched only here. The insert at intStartIndex and the returned count both
        ' come from the V3.0 to V4.0 step.
        intInsertCout = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV40.UserAuth.CUser.MoveCollection(objV3UserInfoCollection, destList, intStartIndex)

        Return intInsertCout

    End Function
    ''' <summary>
    ''' Convert for clone object data
    ''' </summary>
    ''' <param name="source">source object</param>
    ''' <param name="dest">destination object </param>
    ''' <remarks>Convert from object type V2.0 to V4.0</remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo
        ' dest is ByVal here, so the caller's variable is never reassigned. The converted user
        ' comes back only through the return value.
        Dim objV3UserInfo As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo                      'Object as V3 object type

        'Convert for clone object data
        objV3UserInfo = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem( _
                                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)
        ' Intermediate steps receive Nothing as their destination. Only this step is given dest,
        ' so dest never holds a V2.3 or V3.0 object.
        Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV40.UserAuth.CUser.ConvertItem(objV3UserInfo, dest)

    End Function
    ''' <summary>
    ''' Convert for AuthUserSetting
    ''' </summary>
    ''' <param name="objSourceAuthUserSetting">source object</param>
    ''' <param name="objNewAuthUserSetting">destination object </param>
    ''' <remarks>Convert from object type V2.0 to V4.0</remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal objSourceAuthUserSetting As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef objNewAuthUserSetting As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting

        Dim objV3AuthUserSetting As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting     'Object as V3 object type

        'Convert for clone object data
        objV3AuthUserSetting = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
                                        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(objSourceAuthUserSetting, Nothing), Nothing)
        ' Same three-step chain as ConvertItem. objNewAuthUserSetting reaches only the V3.0 to
        ' V4.0 step.
        Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV40.UserAuth.CUser.ConvertAuthUserSetting(objV3AuthUserSetting, objNewAuthUserSetting)

    End Function

    ''' <summary>
    ''' Convert for TypeCounter
    ''' </summary>
    ''' <param name="objSourceTypeCounter">source object</param>
    ''' <param name="objNewTypeCounter">destination object </param>
    ''' <remarks>Convert from object type V2.0 to V4.0</remarks>
    Public Shared Function ConvertTypeCounter(ByVal objSourceTypeCounter As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef objNewTypeCounter As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter

        Dim objV3TypeCounter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter      'Object as V3 object type

        'Convert for clone object data
        objV3TypeCounter = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter( _
                                        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(objSourceTypeCounter, Nothing), Nothing)
        ' The V2.0 counter passes through V2.3 and V3.0 first. objNewTypeCounter is given only to
        ' this final step.
        Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV40.UserAuth.CUser.ConvertTypeCounter(objV3TypeCounter, objNewTypeCounter)

    End Function
    ''' <summary>
    ''' Convert for SizeCounter
    ''' </summary>
    ''' <param name="objSourceSizeCounter">source object</param>
    ''' <param name="objNewSizeCounter">destination object </param>
    ''' <remarks>Convert from object type V2.0 to V4.0</remarks>
    Public Shared Function ConvertSizeCounter(ByVal objSourceSizeCounter As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef objNewSizeCounter As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter

        Dim objV3SizeCounter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter    'Object as V3 object type

        'Convert for clone object data
        objV3SizeCounter = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter( _
                                        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(objSourceSizeCounter, Nothing), Nothing)
        ' The V2.0 counter passes through V2.3 and V3.0 first. objNewSizeCounter is given only to
        ' this final step.
        Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV40.UserAuth.CUser.ConvertSizeCounter(objV3SizeCounter, objNewSizeCounter)

    End Function
End Class
End Namespace
