' Converts version 2.0 user data (user-info collections, single user-info items, authorised-user
' settings, and type and size counters) into version 3.2. Each value is passed through V20toV23,
' then V23toV30, then V30toV32, each step consuming the previous step's output type. No fields are
' kept; every method works only on locals and its parameters. Collection methods first build a
' full V30 collection from the source and differ only in whether the last stage creates a new V32
' collection or moves into an existing one. Fully qualified names avoid clashes between the
' identically named CUser and data classes brought in by the imports.
Option Explicit On 
Option Strict On

Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV32.UserAuth


Namespace V20toV32.UserAuth
    Public Class CUser
        Public Shared Function CreateCollection( _
                                ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection) _
                            As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection
            ' This builds a V23 collection from sourceList and converts it to V30, and from that
            ' the V30toV32 stage creates the returned V32 collection. The caller's list is neither
            ' needed nor touched.
            Dim tmp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            tmp = _
             DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection _
                (sourceList))
            Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV32.UserAuth.CUser.CreateCollection(tmp)
        End Function


        Public Shared Function MoveCollection( _
                        ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                        ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, _
                        ByVal intStartIndex As Integer) As Integer
            ' tmp is a complete new V30 collection built from all of sourceList. V30toV32
            ' MoveCollection then writes its contents into destList from intStartIndex onward, and
            ' its Integer result is returned as is.
            Dim tmp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            ' The CreateCollection call is used even for a move, because the two early stages
            ' always produce new intermediate collections.
            tmp = _
             DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection _
                (sourceList))
            Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV32.UserAuth.CUser.MoveCollection(tmp, destList, intStartIndex)
        End Function


        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, _
                                                        ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo) _
        As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo
            ' dest is ByVal, so if the final stage returns a different object than dest, the
            ' caller must use the return value to get it. The V20toV23 destination is Nothing cast
            ' to the V23 CUserInfo type, giving the argument an explicit type for overload
            ' resolution. The V23toV30 destination is a bare Nothing.
            Dim tmp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo
            tmp = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, _
                    CType(Nothing, DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo)), Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV32.UserAuth.CUser.ConvertItem(tmp, dest)
        End Function


        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                        ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting) _
        As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting
            ' This chains the three CUser.ConvertAuthUserSetting stages. The V23 and V30
            ' destinations are fresh Nothing locals, and only the last stage receives the caller's
            ' dest.
            Dim tmp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            Dim destV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            tmp = _
             DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser. _
                    ConvertAuthUserSetting(source, destV23), destV30)
            Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV32.UserAuth.CUser.ConvertAuthUserSetting(tmp, dest)
        End Function


        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                                    ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) _
        As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
            ' This is the same chain for CTypeCounter through the CUser converters; the types
            ' match the CTrack version, but the stage classes differ.
            Dim tmp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim destV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            tmp = _
             DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter( _
                    source, destV23), destV30)
            Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV32.UserAuth.CUser.ConvertTypeCounter(tmp, dest)
        End Function


        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                                    ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) _
        As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
            ' This is the same chain for CSizeCounter. tmp holds the V30 intermediate that the
            ' V30toV32 stage converts together with dest.
            Dim tmp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim destV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            tmp = _
             DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, destV23), destV30)
            Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV32.UserAuth.CUser.ConvertSizeCounter(tmp, dest)
        End Function

    End Class
End Namespace
