' Converts user information, user collections, authentication user settings and counters from the
' V30 model to V20. Every method chains two converters: the V30toV23 CUser converter yields a V23
' intermediate, and the V23toV20 CUser converter produces or fills the V20 result. MoveCollection
' uses the first stage's CreateCollection rather than a move, so the whole source is converted
' before any start index applies. No state is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.UserAuth

Namespace V30toV20.UserAuth
    Public Class CUser

        ''' <summary>
        ''' Create UserInfo collection from source list.
        ''' </summary>
        ''' <param name="sourceList">Source list.</param>
        ''' <returns>User collection.</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection

            ' The intermediate V23 collection is built from the full source list and lives only
            ' for this call.
            Dim objCollection As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
            objCollection = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(sourceList)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(objCollection)

        End Function

        ''' <summary>
        ''' Move source list to destination list.
        ''' </summary>
        ''' <param name="sourceList">Source list.</param>
        ''' <param name="destList">Destination list.</param>
        ''' <param name="intStartIndex">Index starts to move, default 1.</param>
        ''' <returns>Amount of the moved objects.</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection _
                                              , ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection _
                                              , ByVal intStartIndex As Integer) As Integer

            ' The entire source list is converted to a V23 collection first. intStartIndex is not
            ' used here; it is only passed to the second stage, which decides where items land in
            ' destList and what count is returned.
            Dim objCollection As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
            objCollection = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(sourceList)
            ' destList is ByRef and goes straight to the second stage, so any collection that
            ' stage assigns to it reaches the caller. The count returned is that stage's result.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(objCollection, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Convert user information.
        ''' </summary>
        ''' <param name="source">Source.</param>
        ''' <param name="dest">Destination.</param>
        ''' <returns>Destination.</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo _
                                          , ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo _
                                          ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo

            ' Unlike the other methods in this class, dest is ByVal here. If the second stage
            ' replaces it with a new object, the caller's variable still holds the old reference,
            ' and only the return value carries the result.
            Dim objSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo
            ' Nothing goes to the first stage, so the V23 user object is whatever that stage
            ' returns.
            objSource = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(source, Nothing)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(objSource, dest)

        End Function

        ''' <summary>
        ''' Convert Authentication User Setting.
        ''' </summary>
        ''' <param name="source">Source.</param>
        ''' <param name="dest">Destination.</param>
        ''' <returns>Destination.</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting _
                                                      , ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting _
                                                      ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting

            ' Same two-stage path; the caller's ByRef dest is passed on to the second stage only.
            Dim objSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
            objSource = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(objSource, dest)

        End Function

        ''' <summary>
        ''' Convert type counter.
        ''' </summary>
        ''' <param name="source">Source.</param>
        ''' <param name="dest">Destination.</param>
        ''' <returns>Destination.</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter _
                                                  , ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter _
                                                  ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

            ' The type counter follows the same pattern: convert to V23 with no destination, then
            ' into the caller's dest.
            Dim objSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            objSource = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(objSource, dest)

        End Function

        ''' <summary>
        ''' Convert size counter.
        ''' </summary>
        ''' <param name="source">Source.</param>
        ''' <param name="dest">Destination.</param>
        ''' <returns>Destination.</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter _
                                                  , ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter _
                                                  ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

            ' The size counter works the same way. No Nothing check is made on dest here, so how a
            ' missing destination is handled is left to the second stage.
            Dim objSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            objSource = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(objSource, dest)

        End Function

    End Class
End Namespace
