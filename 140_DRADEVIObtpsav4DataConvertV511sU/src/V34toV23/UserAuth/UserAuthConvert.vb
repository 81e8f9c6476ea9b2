' Converts user-authentication data from the V34 object model to the V23 model in two steps. Each
' method calls the matching V34toV30 converter, then passes that V30 result to the matching
' V30toV23 converter and returns what it gives back. The common authentication settings, the
' department (track) data and the user data all take this path, and the V30 object in the middle
' exists only to be passed on. Where a method takes a destination object, only the second step
' receives it, and the first step is given Nothing, so the V30 intermediate always comes from the
' V34toV30 side alone.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4

Namespace V34toV23.UserAuth
#Region "認証共通設定"
    ''' <summary>
    ''' Authentication settings shared by all users, converted by way of their V30 form.
    ''' </summary>
    Public Class CAuthSetting
        ''' <summary>
        ''' tempDest stays Nothing, so the V30 object comes only from V34toV30. The caller's dest is
        ''' passed only to the V30toV23 step, whose result is returned unchanged.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV23.Device.UserAuth.CAuthSetting) As DataObjectV23.Device.UserAuth.CAuthSetting
            Dim result As DataObjectV23.Device.UserAuth.CAuthSetting
            Dim tempDest As DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            Dim tempResult As DataObjectV30.Device.UserAuth.CAuthSetting = V34toV30.UserAuth.CAuthSetting.ConvertItem(source, tempDest)
            result = V30toV23.UserAuth.CAuthSetting.ConvertItem(tempResult, dest)
            Return result
        End Function

        ''' <summary>
        ''' Despite its name, this converts one Active Directory domain info object, not a
        ''' collection. One V34 object goes in, one V30 object is made from it, and one V23 object
        ''' comes out.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim result As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim tempResult As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = V34toV30.UserAuth.CAuthSetting.ConvertList(sourceList)
            result = V30toV23.UserAuth.CAuthSetting.ConvertList(tempResult)
            Return result
        End Function
    End Class
#End Region  '--認証共通設定

#Region "部門"
    Public Class CTrack
        ''' <summary>
        ''' Builds a new V23 track collection. The whole V34 list is first turned into a V30
        ''' collection, and that collection is then converted into the V23 collection that is
        ''' returned.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CTrackInfoCollection) As DataObjectV23.Device.UserAuth.CTrackInfoCollection

            Dim l_clc_ConversionResult As DataObjectV23.Device.UserAuth.CTrackInfoCollection
            Dim l_clc_ConversionWork As DataObjectV30.Device.UserAuth.CTrackInfoCollection
            l_clc_ConversionWork = V34toV30.UserAuth.CTrack.CreateCollection(sourceList)
            l_clc_ConversionResult = V30toV23.UserAuth.CTrack.CreateCollection(l_clc_ConversionWork)

            Return l_clc_ConversionResult

        End Function
        ''' <summary>
        ''' Unlike CreateCollection, this works on the caller's existing destList. The entire
        ''' sourceList is still converted to V30 first, whatever intStartIndex is. Then destList and
        ''' intStartIndex go to V30toV23 MoveCollection, and its integer result is returned
        ''' unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            Dim l_int_RetVal As Integer
            Dim l_clc_ConversionWork As DataObjectV30.Device.UserAuth.CTrackInfoCollection
            l_clc_ConversionWork = V34toV30.UserAuth.CTrack.CreateCollection(sourceList)
            l_int_RetVal = V30toV23.UserAuth.CTrack.MoveCollection(l_clc_ConversionWork, destList, intStartIndex)
            Return l_int_RetVal

        End Function
        ''' <summary>
        ''' dest is ByVal here. If the V30toV23 step replaces it with a different object, the caller
        ''' never sees that replacement, so callers must use the return value as the converted item.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV23.Device.UserAuth.CTrackInfo) As DataObjectV23.Device.UserAuth.CTrackInfo
            Dim l_clc_ConversionResult As DataObjectV23.Device.UserAuth.CTrackInfo
            Dim l_clc_ConversionWork As DataObjectV30.Device.UserAuth.CTrackInfo
            l_clc_ConversionWork = V34toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
            l_clc_ConversionResult = V30toV23.UserAuth.CTrack.ConvertItem(l_clc_ConversionWork, dest)
            Return l_clc_ConversionResult
        End Function
        ''' <summary>
        ''' Track settings use the same two steps. The V30 intermediate is built from Nothing, and
        ''' the caller's dest reaches only the V30toV23 step.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
            Dim result As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
            Dim resultV30 As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            resultV30 = V34toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
            result = V30toV23.UserAuth.CTrack.ConvertTrackSetting(resultV30, dest)
            Return result
        End Function

        ''' <summary>
        ''' Counters converted through the CTrack converters in both steps. CUser has a method with
        ''' the same parameter types, so the class the caller picks decides which conversion rules
        ''' apply.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            Dim result As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            Dim resultV30 As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            resultV30 = V34toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
            result = V30toV23.UserAuth.CTrack.ConvertTypeCounter(resultV30, dest)
            Return result
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            Dim result As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            Dim resultV30 As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            resultV30 = V34toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
            result = V30toV23.UserAuth.CTrack.ConvertSizeCounter(resultV30, dest)
            Return result
        End Function


    End Class
#End Region  '--部門

#Region "ユーザー"
    ''' <summary>
    ''' User data uses the same two-step pattern as CTrack, but every step routes through the CUser
    ''' converters of each side.
    ''' </summary>
    Public Class CUser
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CUserInfoCollection) As DataObjectV23.Device.UserAuth.CUserInfoCollection
            Dim l_clc_ConversionResult As DataObjectV23.Device.UserAuth.CUserInfoCollection
            Dim l_clc_ConversionWork As DataObjectV30.Device.UserAuth.CUserInfoCollection
            l_clc_ConversionWork = V34toV30.UserAuth.CUser.CreateCollection(sourceList)
            l_clc_ConversionResult = V30toV23.UserAuth.CUser.CreateCollection(l_clc_ConversionWork)

            Return l_clc_ConversionResult

        End Function
        ''' <summary>
        ''' As in CTrack, the whole user list is converted to V30 before anything reaches destList.
        ''' The returned integer is whatever V30toV23 MoveCollection reports, passed back untouched.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim l_int_RetVal As Integer
            Dim l_clc_ConversionWork As DataObjectV30.Device.UserAuth.CUserInfoCollection
            l_clc_ConversionWork = V34toV30.UserAuth.CUser.CreateCollection(sourceList)
            l_int_RetVal = V30toV23.UserAuth.CUser.MoveCollection(l_clc_ConversionWork, destList, intStartIndex)
            Return l_int_RetVal
        End Function
        ''' <summary>
        ''' dest is ByVal, so the converted user must be taken from the return value. A replacement
        ''' object made by the second step cannot flow back through the argument.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV23.Device.UserAuth.CUserInfo) As DataObjectV23.Device.UserAuth.CUserInfo
            Dim l_clc_ConversionResult As DataObjectV23.Device.UserAuth.CUserInfo
            Dim l_clc_ConversionWork As DataObjectV30.Device.UserAuth.CUserInfo
            l_clc_ConversionWork = V34toV30.UserAuth.CUser.ConvertItem(source, Nothing)
            l_clc_ConversionResult = V30toV23.UserAuth.CUser.ConvertItem(l_clc_ConversionWork, dest)
            Return l_clc_ConversionResult
        End Function
        ''' <summary>
        ''' The V34toV30 step starts from Nothing, so any values already in the caller's dest matter
        ''' only to the V30toV23 step.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
            Dim result As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
            Dim resultV30 As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            resultV30 = V34toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
            result = V30toV23.UserAuth.CUser.ConvertAuthUserSetting(resultV30, dest)
            Return result
        End Function
        ''' <summary>
        ''' These are the same parameter types as CTrack.ConvertTypeCounter, but both steps use the
        ''' CUser converters. Counters converted here follow the user-side rules, not the track-side
        ''' ones.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            Dim result As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            Dim resultV30 As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            resultV30 = V34toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
            result = V30toV23.UserAuth.CUser.ConvertTypeCounter(resultV30, dest)
            Return result
        End Function

        ''' <summary>
        ''' The size counter follows the same pattern. The V30 result is built fresh and then merged
        ''' into or replaces dest, as V30toV23 decides.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            Dim result As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            Dim resultV30 As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            resultV30 = V34toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
            result = V30toV23.UserAuth.CUser.ConvertSizeCounter(resultV30, dest)
            Return result
        End Function

    End Class
#End Region  '--ユーザー


End Namespace
