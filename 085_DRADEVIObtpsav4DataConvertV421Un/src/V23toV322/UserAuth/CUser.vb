' Converts user information from V23 to V322: the user info collection, single users,
' authentication user settings and the type and size counters. Each method chains two converters,
' first the V23toV40 method with the same name and then the matching V40toV322 method, and returns
' the second one's result. The V40 objects are temporaries inside each call and no state is kept,
' so calls are independent. Collection moves build a full V40 collection first and then let the
' second stage place it into the destination.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV40.UserAuth

Namespace V23toV322.UserAuth

Public Class CUser

    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO. _
        bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection) As _
        DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection


        ' CreateCollection has no destination argument. The V40 collection from the first hop is
        ' handed whole to the second, which builds the V322 collection returned here.
        Dim result As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth. _
            CUserInfoCollection = V23toV40.UserAuth.CUser.CreateCollection(sourceList)

        Dim returnValue As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth. _
            CUserInfoCollection = V40toV322.UserAuth.CUser.CreateCollection(result)
     
        Return returnValue

    End Function

    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO. _
        bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef _
        destList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth. _
        CUserInfoCollection, ByVal intStartIndex As Integer) As Integer

        ' The V23 list is converted in full with CreateCollection, not moved, before the V40toV322
        ' MoveCollection writes into destList from intStartIndex. That stage's integer result is
        ' passed back unchanged.
        Dim sourceListTmp As DRADEVIO.bt.psa.v4.DataObjectV40.Device. _
            UserAuth.CUserInfoCollection = V23toV40.UserAuth.CUser. _
            CreateCollection(sourceList)

        Dim returnValue As Integer = V40toV322.UserAuth.CUser.MoveCollection( _
            sourceListTmp, destList, intStartIndex)

        Return returnValue
     
    End Function

    ''' <summary>
    ''' dest is ByVal, so a reassignment of that parameter in the second hop cannot reach the
    ''' caller's variable. Use the returned CUserInfo instead.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa. _
        v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO. _
          bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo) As DRADEVIO. _
          bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo

        ' Nothing is given as the V40 destination, so the intermediate user comes only from the
        ' first hop's return value.
        Dim result As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth. _
            CUserInfo = V23toV40.UserAuth.CUser.ConvertItem(source, Nothing)

        Dim returnValue As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth. _
            CUserInfo = V40toV322.UserAuth.CUser.ConvertItem(result, dest)

        Return returnValue
    End Function

    Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO. _
            bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth. _
            Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v4.DataObjectV322. _
            Device.UserAuth.Parameter.CAuthUserSetting


        Dim sv As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth. _
            Parameter.CAuthUserSetting = source
        ' The V40 destination starts as Nothing, and the caller's ByRef dest goes only to the
        ' second hop.
        Dim desttmp As DRADEVIO.bt.psa.v4.DataObjectV40. _
            Device.UserAuth.Parameter.CAuthUserSetting = Nothing
        Dim result As DRADEVIO.bt.psa.v4.DataObjectV40. _
            Device.UserAuth.Parameter.CAuthUserSetting = V23toV40.UserAuth.CUser. _
            ConvertAuthUserSetting(sv, desttmp)
        Dim returnValue As DRADEVIO.bt.psa.v4.DataObjectV322. _
            Device.UserAuth.Parameter.CAuthUserSetting = V40toV322.UserAuth. _
            CUser.ConvertAuthUserSetting(result, dest)


     
       
        Return returnValue
    End Function
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO. _
       bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device. _
       UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4. _
       DataObjectV322.Device.UserAuth.Parameter.CTypeCounter


        Dim sv As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth. _
         Parameter.CTypeCounter = source

        ' Type counters take the same route through the ConvertTypeCounter methods of CUser in
        ' both stages, not the ones in CTrack.
        Dim desttmp As DRADEVIO.bt.psa.v4.DataObjectV40.Device. _
            UserAuth.Parameter.CTypeCounter = Nothing
        Dim result As DRADEVIO.bt.psa.v4.DataObjectV40.Device. _
            UserAuth.Parameter.CTypeCounter = V23toV40.UserAuth.CUser. _
            ConvertTypeCounter(sv, desttmp)

        Dim returnValue As DRADEVIO.bt.psa.v4.DataObjectV322.Device. _
            UserAuth.Parameter.CTypeCounter = V40toV322.UserAuth.CUser. _
            ConvertTypeCounter(result, dest)


        Return returnValue

    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO. _
       bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device. _
       UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4. _
       DataObjectV322.Device.UserAuth.Parameter.CSizeCounter


        Dim sv As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth. _
         Parameter.CSizeCounter = source

        ' Size counters likewise go through CUser.ConvertSizeCounter in each stage, and the V40
        ' temporary never leaves this call.
        Dim desttmp As DRADEVIO.bt.psa.v4.DataObjectV40.Device. _
            UserAuth.Parameter.CSizeCounter = Nothing
        Dim result As DRADEVIO.bt.psa.v4.DataObjectV40.Device. _
            UserAuth.Parameter.CSizeCounter = V23toV40.UserAuth.CUser. _
            ConvertSizeCounter(sv, desttmp)
        Dim returnValue As DRADEVIO.bt.psa.v4.DataObjectV322.Device. _
            UserAuth.Parameter.CSizeCounter = V40toV322.UserAuth.CUser. _
            ConvertSizeCounter(result, dest)
     
        Return returnValue

    End Function

End Class
End Namespace
