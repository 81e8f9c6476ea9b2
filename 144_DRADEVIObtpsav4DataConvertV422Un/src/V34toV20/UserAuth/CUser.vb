' Converts user-authentication user records and their parameters from the V34 object model to V20.
' Each value passes through the V34-to-V30 and V30-to-V23 converters from DataConvertV422, then
' through the V23-to-V20 converter from the v2 DataConvertV23 library. The intermediate stages
' always receive Nothing as their destination, so they allocate new V30 and V23 objects, and only
' the last stage is handed the caller's destination. No state is shared, so each call stands on
' its own.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter

Namespace V34toV20.UserAuth

    Public Class CUser
        ''' <summary>
        ''' Builds a new V20 user collection. Unlike MoveCollection, it touches no existing
        ''' collection.
        ''' </summary>
        Public Shared Function CreateCollection( _
                ByVal sourceList As CUserInfoCollection) _
            As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection

            ' The nested calls run from the inside out: the V34-to-V30 call runs first, and its
            ' result is the input of the V30-to-V23 call.
            Dim destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = _
                DataConvertV422.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection( _
                    DataConvertV422.UnityToUnity.V34toV30.UserAuth.CUser.CreateCollection( _
                        sourceList))

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(destList)

        End Function

        ''' <returns>count of converted item</returns>
        Public Shared Function MoveCollection( _
                ByVal sourceList _
                    As CUserInfoCollection, _
                ByRef destList _
                    As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                ByVal intStartIndex As Integer) _
            As Integer

            ' Every user in sourceList is converted to V23 before intStartIndex plays any part,
            ' because the start index goes only to the final V23-to-V20 stage.
            Dim destListInternal As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = _
                DataConvertV422.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection( _
                    DataConvertV422.UnityToUnity.V34toV30.UserAuth.CUser.CreateCollection( _
                        sourceList))

            ' The count returned is the final converter's result. destList is forwarded ByRef, so
            ' a collection that stage allocates or replaces reaches the caller only if that
            ' converter's own parameter is ByRef too.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection( _
                destListInternal, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest is ByVal, so the caller must use the returned object. If the last stage creates a
        ''' new item, the caller's variable still holds the old reference.
        ''' </summary>
        Public Shared Function ConvertItem( _
                ByVal source As CUserInfo, _
                ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo) _
            As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo

            ' Passing Nothing to both inner ConvertItem calls makes each of them return a newly
            ' built intermediate user.
            Dim destInternal As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo = _
                DataConvertV422.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem( _
                    DataConvertV422.UnityToUnity.V34toV30.UserAuth.CUser.ConvertItem( _
                        source, Nothing), Nothing)

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem( _
                destInternal, dest)

        End Function

        ''' <summary>
        ''' Works like ConvertItem for the auth user setting but takes dest ByRef. A replacement
        ''' from a final stage that also takes it ByRef then overwrites the caller's variable as
        ''' well as being returned.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting( _
                ByVal source As CAuthUserSetting, _
                ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting) _
            As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting

            Dim sourceTemp As CAuthUserSetting = source
            Dim destTemp As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting

            Dim sourceInternal As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            Dim destInternal As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing

            ' Each stage call goes to the CUser converter of its layer. CTrack has counter methods
            ' with the same names, but this path never uses them.
            sourceInternal = DataConvertV422.UnityToUnity.V34toV30.UserAuth.CUser.ConvertAuthUserSetting(sourceTemp, Nothing)
            destInternal = DataConvertV422.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(sourceInternal, Nothing)

            destTemp = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting( _
                destInternal, dest)

            Return destTemp

        End Function

        ''' <summary>
        ''' Converts a type counter through the same chain, using the counter type imported from the
        ''' V34 Parameter namespace.
        ''' </summary>
        Public Shared Function ConvertTypeCounter( _
                ByVal source As CTypeCounter, _
                ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) _
            As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

            Dim sourceTemp As CTypeCounter = source
            Dim destTemp As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

            Dim sourceInternal As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim destInternal As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing

            sourceInternal = DataConvertV422.UnityToUnity.V34toV30.UserAuth.CUser.ConvertTypeCounter(sourceTemp, Nothing)
            destInternal = DataConvertV422.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(sourceInternal, Nothing)


            destTemp = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter( _
                destInternal, dest)

            Return destTemp

        End Function

        ''' <summary>
        ''' Converts a size counter the same way as the type counter, with each stage routed through
        ''' its CUser converter.
        ''' </summary>
        Public Shared Function ConvertSizeCounter( _
                ByVal source As CSizeCounter, _
                ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) _
            As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

            Dim sourceTemp As CSizeCounter = source
            Dim destTemp As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

            Dim sourceInternal As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim destInternal As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing

            sourceInternal = DataConvertV422.UnityToUnity.V34toV30.UserAuth.CUser.ConvertSizeCounter(sourceTemp, Nothing)
            destInternal = DataConvertV422.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(sourceInternal, Nothing)


            destTemp = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter( _
                destInternal, dest)

            Return destTemp

        End Function

    End Class

End Namespace
