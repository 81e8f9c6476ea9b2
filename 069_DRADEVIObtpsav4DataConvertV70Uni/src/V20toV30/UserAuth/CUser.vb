Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V20toV30.UserAuth
    ''' <summary>
    ''' Converts user counter data from 2.0 to 3.0 through the 2.0→2.3 and 2.3→3.0 converters. Field
    ''' rules live in those steps.
    ''' </summary>
    Public Class CUser
        ''' <summary>
        ''' Convert CUser Object V20 to CUser Object V30
        ''' </summary>
        ''' <param name="sourceList">Object CUser of V20</param>
        ''' <returns>Object CUser of V30</returns>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection) _
                                                As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection

            ' The whole 2.0 list is turned into a 2.3 collection before the 3.0 step sees any of
            ' it.
            Return v4.DataConvertV70.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                      v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))

        End Function

        ''' <summary>
        ''' Move Collection CUser Ver 20 to 30
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' sourceList is converted to a new 2.3 collection, then moved into destList from
            ' intStartIndex. The Integer result comes unchanged from the 2.3→3.0 MoveCollection.
            Return v4.DataConvertV70.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection( _
                                     v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList), destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Convert CUserInfo Object V20 to CUserInfo Object V30
        ''' </summary>
        ''' <param name="source">CUserInfo Object of V20</param>
        ''' <param name="dest">CUserInfo Object of V30</param>
        ''' <returns>CUserInfo Object of V30</returns>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CUserInfo, _
                                                    ByVal dest As v3.DataObjectV30.Device.UserAuth.CUserInfo) _
                                                    As v3.DataObjectV30.Device.UserAuth.CUserInfo

            ' dest is ByVal, so if the callee replaces it the caller's variable stays as it was.
            ' Rely on the returned object.
            Return v4.DataConvertV70.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem( _
                              v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), dest)

        End Function

        ''' <summary>
        ''' Convert CAuthUserSetting Object V20 to CAuthUserSetting Object V30
        ''' </summary>
        ''' <param name="source">CAuthUserSetting Object of V20</param>
        ''' <param name="dest">CAuthUserSetting Object of V30</param>
        ''' <returns>CAuthUserSetting Object of V30</returns>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                            ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting _
                            ) As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting

            ' 2.0→2.3 runs first with Nothing as its destination, then 2.3→3.0 fills the caller's
            ' dest.
            Return v4.DataConvertV70.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
                      v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), dest)

        End Function


        ''' <summary>
        ''' Convert CTypeCounter Object V20 to CTypeCounter Object V30
        ''' </summary>
        ''' <param name="source">CTypeCounter Object of V20</param>
        ''' <param name="dest">CTypeCounter Object of V30</param>
        ''' <returns>CTypeCounter Object of V30</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                            ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter _
                            ) As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

            ' Innermost call first. The 2.3 counter produced from source is the input of the
            ' 2.3→3.0 step.
            Return v4.DataConvertV70.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter( _
                   v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest)

        End Function

        ''' <summary>
        ''' Convert CSizeCounter Object V20 to CSizeCounter Object V30
        ''' </summary>
        ''' <param name="source">CSizeCounter Object of V20</param>
        ''' <param name="dest">CSizeCounter Object of V30</param>
        ''' <returns>CSizeCounter Object of V30</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                            ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter _
                            ) As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

            ' Same two-step order as ConvertTypeCounter. Only the last step writes to the caller's
            ' dest.
            Return v4.DataConvertV70.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter( _
                  v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest)

        End Function
    End Class
End Namespace
