' Converts authentication user data from V511s to V2.0 by sending every call through the V30 and
' V23 converters. This covers user-info collections, single users, auth user settings and the type
' and size counters. Every method produces a complete V23 value first, with Nothing as the
' intermediate destinations, then lets the V23-to-V20 converter produce the V2.0 result. Only that
' last step receives the caller's destination list, destination object or start index.
Imports v2OBJ = DRADEVIO.bt.psa.v2.DataObject
Imports v23OBJ = DRADEVIO.bt.psa.v2.DataObjectV23
Imports v4OBJ = DRADEVIO.bt.psa.v4.DataObjectV511s
Imports v23CNV = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity


Namespace V511stoV20.UserAuth

    Public Class CUser

        ''' <summary>
        ''' Builds a brand-new V2.0 user collection from the whole source list. No existing list is
        ''' involved.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v4OBJ.Device.UserAuth.CUserInfoCollection) As v2OBJ.Device.UserAuth.CUserInfoCollection
            Dim retV23 As v23OBJ.Device.UserAuth.CUserInfoCollection
            Dim retV20 As v2OBJ.Device.UserAuth.CUserInfoCollection

            retV23 = V30toV23.UserAuth.CUser.CreateCollection(V511stoV30.UserAuth.CUser.CreateCollection(sourceList))
            retV20 = v23CNV.V23toV20.UserAuth.CUser.CreateCollection(retV23)

            Return retV20
        End Function

        ''' <summary>
        ''' Fills an existing V2.0 list from intStartIndex onward. The returned integer and any
        ''' bounds handling come from the V23-to-V20 MoveCollection.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v4OBJ.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As v2OBJ.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim retV23 As v23OBJ.Device.UserAuth.CUserInfoCollection
            Dim ret As Integer

            ' CreateCollection is used on purpose for the intermediate stages, so the move into
            ' destList happens only once, at the end.
            retV23 = V30toV23.UserAuth.CUser.CreateCollection(V511stoV30.UserAuth.CUser.CreateCollection(sourceList))
            ret = v23CNV.V23toV20.UserAuth.CUser.MoveCollection(retV23, destList, intStartIndex)

            Return ret
        End Function

        ''' <summary>
        ''' dest is ByVal, so a new object assigned by the final converter is visible only through
        ''' the return value, not through the caller's variable.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4OBJ.Device.UserAuth.CUserInfo, ByVal dest As v2OBJ.Device.UserAuth.CUserInfo) As v2OBJ.Device.UserAuth.CUserInfo
            Dim retV23 As v23OBJ.Device.UserAuth.CUserInfo
            Dim retV20 As v2OBJ.Device.UserAuth.CUserInfo

            ' Passing Nothing makes the V30 and V23 stages create their own temporary user
            ' objects.
            retV23 = V30toV23.UserAuth.CUser.ConvertItem(V511stoV30.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)
            retV20 = v23CNV.V23toV20.UserAuth.CUser.ConvertItem(retV23, dest)

            Return retV20
        End Function

        ''' <summary>
        ''' dest is ByRef and reaches only the V23-to-V20 conversion, so that step decides whether
        ''' it is filled or replaced.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v4OBJ.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As v2OBJ.Device.UserAuth.Parameter.CAuthUserSetting) As v2OBJ.Device.UserAuth.Parameter.CAuthUserSetting
            Dim retV23 As v23OBJ.Device.UserAuth.Parameter.CAuthUserSetting
            Dim retV20 As v2OBJ.Device.UserAuth.Parameter.CAuthUserSetting

            retV23 = V30toV23.UserAuth.CUser.ConvertAuthUserSetting(V511stoV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing)
            retV20 = v23CNV.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(retV23, dest)

            Return retV20
        End Function

        ''' <summary>
        ''' Same chain as ConvertAuthUserSetting, applied to the type counter parameter object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v4OBJ.Device.UserAuth.Parameter.CTypeCounter, _
                                                   ByRef dest As v2OBJ.Device.UserAuth.Parameter.CTypeCounter) As v2OBJ.Device.UserAuth.Parameter.CTypeCounter
            Dim retV23 As v23OBJ.Device.UserAuth.Parameter.CTypeCounter
            Dim retV20 As v2OBJ.Device.UserAuth.Parameter.CTypeCounter

            retV23 = V30toV23.UserAuth.CUser.ConvertTypeCounter(V511stoV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing)
            retV20 = v23CNV.V23toV20.UserAuth.CUser.ConvertTypeCounter(retV23, dest)

            Return retV20
        End Function

        ''' <summary>
        ''' Same chain for the size counter, with the caller's dest used only in the last step.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As v4OBJ.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As v2OBJ.Device.UserAuth.Parameter.CSizeCounter) As v2OBJ.Device.UserAuth.Parameter.CSizeCounter
            Dim retV23 As v23OBJ.Device.UserAuth.Parameter.CSizeCounter
            Dim retV20 As v2OBJ.Device.UserAuth.Parameter.CSizeCounter

            retV23 = V30toV23.UserAuth.CUser.ConvertSizeCounter(V511stoV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing)
            retV20 = v23CNV.V23toV20.UserAuth.CUser.ConvertSizeCounter(retV23, dest)

            Return retV20
        End Function
    End Class

End Namespace
