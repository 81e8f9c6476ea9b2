' Converts user records, user collections and the user-related parameters (auth user setting, type
' counter, size counter) from v2 to v34. Each value passes through the v20-to-v23, v23-to-v30 and
' v30-to-v34 CUser converters in that order. The intermediate v23 and v30 objects are built fresh
' from Nothing destinations, so caller-supplied targets reach only the final step. The type and
' size counters accept the same v2 parameter types as CTrack's but use the CUser converter chain.
' All members are Shared and stateless.
Namespace V20toV34.UserAuth
    Public Class CUser

#Region "Concrete Function"

        ''' <summary>
        ''' The inner call produces the v23 collection, which is fed directly to the v23-to-v30
        ''' converter. The resulting v30 list is the only input the v30-to-v34 CreateCollection
        ''' sees.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection
            Dim listV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection

            listV30 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))

            Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV34.UserAuth.CUser.CreateCollection(listV30)
        End Function

        ''' <summary>
        ''' The full source list is converted to v30 before any moving happens. The start index and
        ''' destination list are only used by the final v30-to-v34 MoveCollection, and its Integer
        ''' result comes back as is.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection _
                                              , ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection _
                                              , ByVal intStartIndex As Integer) As Integer
            Dim listV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection

            listV30 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))

            Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV34.UserAuth.CUser.MoveCollection(listV30, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Here dest is ByVal, unlike in the other item methods. If the v30-to-v34 converter
        ''' assigns a new object to it, the caller's variable keeps its old reference, so callers
        ''' should use the returned value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo _
                                           , ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo
            Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo

            ' CType types the Nothing destination as the v23 CUserInfo, so the call resolves to
            ' the v20-to-v23 overload with that destination type. Its result is passed on to the
            ' v23-to-v30 step without being stored.
            objV30 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, CType(Nothing, DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo)), Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV34.UserAuth.CUser.ConvertItem(objV30, dest)
        End Function

        ''' <summary>
        ''' The auth user setting follows the same three steps, and only the last step gets dest.
        ''' The two counter methods below repeat this pattern for their parameter types.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting _
                                                      , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting
            Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
            Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting

            objV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
            objV30 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(objV23, Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV34.UserAuth.CUser.ConvertAuthUserSetting(objV30, dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter _
                                                  , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter
            Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

            objV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
            objV30 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(objV23, Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV34.UserAuth.CUser.ConvertTypeCounter(objV30, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter _
                                                  , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter
            Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

            objV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
            objV30 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(objV23, Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV34.UserAuth.CUser.ConvertSizeCounter(objV30, dest)
        End Function
#End Region

    End Class
End Namespace
