Option Explicit On
Option Strict On
Imports System.Xml.Serialization

Namespace V23toV32.UserAuth

    ''' <summary>
    ''' Class for converting user property to the format of V3.2
    ''' </summary>
    Public Class CUser

#Region " Functions "


        ''' <summary>
        ''' Create a new collection
        ''' </summary>
        ''' <param name="sourceList">Select a collection which you want to convert</param>
        ''' <returns>Collection which has been converted</returns>
        Public Shared Function CreateCollection(ByVal sourceList As psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection) As psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection
            'Convert processing into the new collection
            Return v4.DataConvertV422.UnityToUnity.V30toV32.UserAuth.CUser.CreateCollection(v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' Append a collection 
        ''' </summary>
        ''' <param name="sourceList">Select a collection which you want to convert</param>
        ''' <param name="destList">Select a collection which is added</param>
        ''' <param name="intStartIndex">Start point of a collection added converted collection</param>
        ''' <returns>Number of converted data ( When convert was failed, it returns -1 )</returns>
        Public Shared Function MoveCollection(ByVal sourceList As psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                                        ByRef destList As psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, _
                                                        ByVal intStartIndex As Integer) As Integer
            ' Create a new collection
            Return v4.DataConvertV422.UnityToUnity.V30toV32.UserAuth.CUser.MoveCollection(v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' convert user information item
        ''' </summary>
        ''' <param name="source">target item</param>
        ''' <param name="dest">initialize data</param>
        ''' <returns>Converted item</returns>
        Public Shared Function ConvertItem(ByVal source As psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, _
                                            ByVal dest As psa.v3.DataObjectV32.Device.UserAuth.CUserInfo) _
                                            As psa.v3.DataObjectV32.Device.UserAuth.CUserInfo


            'Convert the meta data into V3.0
            Dim v30UserInfo As psa.v3.DataObjectV30.Device.UserAuth.CUserInfo = v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)

            'Convert the meta data (V3.0) into V3.2
            Return v4.DataConvertV422.UnityToUnity.V30toV32.UserAuth.CUser.ConvertItem(v30UserInfo, dest)

        End Function

        ''' <summary>
        ''' Convert AuthUserSetting
        ''' </summary>
        ''' <param name="source">authusersetting before convertion</param>
        ''' <param name="dest">authusersetting after convertion</param>
        ''' <returns>authusersetting after convertion</returns>
        Public Shared Function ConvertAuthUserSetting(ByVal source As psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting) As psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting
            ' The V2.3 auth user setting is converted to V3.0 with Nothing as its dest, so that
            ' step creates the intermediate object. That object then goes with the caller's dest
            ' into the V3.0 to V3.2 step, whose result is returned. Because dest is ByRef, the
            ' outer call may also assign the caller's variable.
            Return v4.DataConvertV422.UnityToUnity.V30toV32.UserAuth.CUser.ConvertAuthUserSetting(v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' Convert TypeCounter
        ''' </summary>
        ''' <param name="source">TypeCounter before convertion</param>
        ''' <param name="dest">TypeCounter after convertion</param>
        ''' <returns>TypeCounter after convertion</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) As psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
            ' Type counters follow the same two-step order. The V3.0 form exists only between the
            ' two calls and is neither returned nor kept, so any value the V3.2 result needs must
            ' survive the V2.3 to V3.0 step.
            Return v4.DataConvertV422.UnityToUnity.V30toV32.UserAuth.CUser.ConvertTypeCounter(v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' Convert SizeCounter
        ''' </summary>
        ''' <param name="source">SizeCounter before convertion</param>
        ''' <param name="dest">SizeCounter after convertion</param>
        ''' <returns>SizeCounter after convertion</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) As psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
            ' Size counters take the same route through CUser's own V23toV30 and V30toV32
            ' converters. CTrack has counter methods with identical parameter types that call
            ' CTrack's converters instead. Swapping one class for the other would send user
            ' counters through the track conversion.
            Return v4.DataConvertV422.UnityToUnity.V30toV32.UserAuth.CUser.ConvertSizeCounter(v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest)
        End Function

#End Region

    End Class
End Namespace
