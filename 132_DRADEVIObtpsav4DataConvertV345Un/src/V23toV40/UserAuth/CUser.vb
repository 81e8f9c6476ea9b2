' Converts V2.3 user-info data to V4.0 in two hops. Each method calls the V23toV30 converter with
' a Nothing destination so that it creates a throwaway V3.0 object, then gives that object to the
' matching V30toV40 method along with the caller's destination. The V4.0 stage's return value is
' passed straight back. Nothing is cached, and the methods can be called in any order.
Imports System
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth

Namespace V23toV40.UserAuth
    Public Class CUser
#Region "Public function"
#Region "Move collection to V4.0"
        ''' <summary>
        ''' Neither list is checked here, so an empty or Nothing list is handled however the
        ''' V23toV30 step handles it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection) As V40.CUserInfoCollection
            Return V30toV40.UserAuth.CUser.CreateCollection(DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList))

        End Function
        ''' <summary>
        ''' The source list is fully converted to V3.0 before moving. destList and intStartIndex are
        ''' forwarded untouched, and the mover's Integer result is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                            ByRef destList As V40.CUserInfoCollection, _
                                            ByVal intStartIndex As Integer) As Integer
            Return V30toV40.UserAuth.CUser.MoveCollection(DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList), destList, intStartIndex)
        End Function
#End Region
#Region "Convert Item V2.3 to V4.0 (CUserInfo)"
        ''' <summary>
        ''' CUserInfo
        ''' </summary>
        ''' <param name="source">V2.3 object</param>
        ''' <param name="dest">V4.0 Object</param>
        ''' <returns>V4.0 Object</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, _
                                                                   ByVal dest As V40.CUserInfo) As V40.CUserInfo
            ' dest is ByVal, so whatever the V4.0 converter returns comes back only through the
            ' return value, not through the caller's variable.
            Return V30toV40.UserAuth.CUser.ConvertItem(DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing), dest)
        End Function

#End Region
#Region "Convert Item V2.3 to V4.0 (Parameters)"
        ''' <summary>
        ''' The authentication user setting follows the same chain. Because dest is ByRef here, a
        ''' replacement made by the V4.0 converter can reach the caller only if that converter also
        ''' takes dest ByRef.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
                                             ByRef dest As V40.Parameter.CAuthUserSetting) As V40.Parameter.CAuthUserSetting

            Return V30toV40.UserAuth.CUser.ConvertAuthUserSetting( _
                DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
                                                                                   source, Nothing), dest)
        End Function
        ''' <summary>
        ''' The type counter and the size counter below use the same chain, each with a fresh V3.0
        ''' intermediate.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                                                      ByRef dest As V40.Parameter.CTypeCounter) As V40.Parameter.CTypeCounter

            Return V30toV40.UserAuth.CUser.ConvertTypeCounter( _
                DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter( _
                                                                                source, Nothing), dest)
        End Function
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                                                      ByRef dest As V40.Parameter.CSizeCounter) As V40.Parameter.CSizeCounter

            Return V30toV40.UserAuth.CUser.ConvertSizeCounter( _
                DataConvertV345.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter( _
                                                                                source, Nothing), dest)
        End Function
#End Region
#End Region

    End Class
End Namespace
