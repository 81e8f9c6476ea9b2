' Converts authenticated-user records and their settings and counters from V322 to V34. Every call
' goes unchanged to the same-named method of the CUser class under
' DataConvertV34.UnityToUnity.V322toV34.UserAuth. The class keeps no state, so call order does not
' matter. List-level work goes through CreateCollection and MoveCollection, and single records go
' through ConvertItem. The setting and counter converters handle the nested parameter objects.
Imports V322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports V34 = DRADEVIO.bt.psa.v4.DataObjectV34

Namespace V322toV34.UserAuth
    Public Class CUser

        Public Shared Function CreateCollection( _
                            ByVal sourceList As V322.Device.UserAuth.CUserInfoCollection _
                            ) As V34.Device.UserAuth.CUserInfoCollection

            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV34.UserAuth.CUser.CreateCollection(sourceList)

        End Function

        ''' <summary>
        ''' destList is ByRef, so the delegate may replace the caller's collection reference. The
        ''' start index and the Integer result are passed through without change.
        ''' </summary>
        Public Shared Function MoveCollection( _
                            ByVal sourceList As V322.Device.UserAuth.CUserInfoCollection _
                            , ByRef destList As V34.Device.UserAuth.CUserInfoCollection _
                            , ByVal intStartIndex As Integer _
                            ) As Integer

            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV34.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Because dest is ByVal, only changes made to the object's contents reach the caller, not
        ''' a replaced reference. Use the returned V34 object when the delegate may have created a
        ''' new one.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V322.Device.UserAuth.CUserInfo _
                            , ByVal dest As V34.Device.UserAuth.CUserInfo _
                            ) As V34.Device.UserAuth.CUserInfo

            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV34.UserAuth.CUser.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' dest is ByRef here, unlike ConvertItem, so the caller's variable may end up pointing at
        ''' the object the delegate returns.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As V322.Device.UserAuth.Parameter.CAuthUserSetting _
                                      , ByRef dest As V34.Device.UserAuth.Parameter.CAuthUserSetting _
                         ) As V34.Device.UserAuth.Parameter.CAuthUserSetting

            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV34.UserAuth.CUser.ConvertAuthUserSetting(source, dest)

        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As V322.Device.UserAuth.Parameter.CTypeCounter _
                               , ByRef dest As V34.Device.UserAuth.Parameter.CTypeCounter _
                  ) As V34.Device.UserAuth.Parameter.CTypeCounter

            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV34.UserAuth.CUser.ConvertTypeCounter(source, dest)

        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As V322.Device.UserAuth.Parameter.CSizeCounter _
                                     , ByRef dest As V34.Device.UserAuth.Parameter.CSizeCounter _
                        ) As V34.Device.UserAuth.Parameter.CSizeCounter

            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV34.UserAuth.CUser.ConvertSizeCounter(source, dest)

        End Function

    End Class
End Namespace
