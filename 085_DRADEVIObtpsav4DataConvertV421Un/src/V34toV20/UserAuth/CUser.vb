' Converts user-authentication user records and their parameters from V34 down to V20 by passing
' each value through the V34-to-V30 converter, then V30-to-V23, then the V23-to-V20 converter from
' the DataConvertV23 namespace. The methods share no state and always run the stages in that
' order. The output of one stage is the only input to the next. Only the last stage sees the
' caller's destination object or start index.
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports V23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20
Namespace V34toV20.UserAuth
Public Class CUser
    ''' <summary>
    ''' Returns a newly built V20 user collection. The V30 and V23 collections made on the way are
    ''' temporaries that are not kept.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CUserInfoCollection) As DataObjectV2.Device.UserAuth.CUserInfoCollection
        Dim convertData As DataObjectV23.Device.UserAuth.CUserInfoCollection = _
            V30toV23.UserAuth.CUser.CreateCollection(V34toV30.UserAuth.CUser.CreateCollection(sourceList))
        Return V23toV20.UserAuth.CUser.CreateCollection(convertData)
    End Function


    ''' <summary>
    ''' The whole list is converted to V23 before moving, because intStartIndex is applied only by
    ''' the final V23-to-V20 MoveCollection. Its Integer result is passed straight back.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CUserInfoCollection, _
                                          ByRef destList As DataObjectV2.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        Dim convData As DataObjectV23.Device.UserAuth.CUserInfoCollection = _
            V30toV23.UserAuth.CUser.CreateCollection(V34toV30.UserAuth.CUser.CreateCollection(sourceList))
        ' destList is ByRef all the way down, so a collection assigned by the final stage reaches
        ' the caller.
        Return V23toV20.UserAuth.CUser.MoveCollection(convData, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' dest is ByVal, so any reassignment by the final stage stays local to this method. The
    ''' returned object is what callers should keep.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CUserInfo, _
                                        ByVal dest As DataObjectV2.Device.UserAuth.CUserInfo) _
                                         As DataObjectV2.Device.UserAuth.CUserInfo
        ' Both intermediate stages get Nothing as their destination, and their outputs are used
        ' only through the return values.
        Dim convertData As DataObjectV23.Device.UserAuth.CUserInfo = _
            V30toV23.UserAuth.CUser.ConvertItem(V34toV30.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)
        Return V23toV20.UserAuth.CUser.ConvertItem(convertData, dest)
    End Function

    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As DataObjectV2.Device.UserAuth.Parameter.CAuthUserSetting) _
                                                  As DataObjectV2.Device.UserAuth.Parameter.CAuthUserSetting
        ' source is copied to tempValue and then converted to V30. The V30 result is read from
        ' tmp, not from the Nothing-initialised convValue.
        Dim tempValue As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting = source
        Dim convValue As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
        Dim tmp As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = _
            V34toV30.UserAuth.CUser.ConvertAuthUserSetting(tempValue, convValue)
        Dim convertData As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
        Dim retData As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = _
            V30toV23.UserAuth.CUser.ConvertAuthUserSetting(tmp, convertData)
        ' Only the V20 stage gets the caller's ByRef dest, so a destination object created or
        ' replaced there is visible to the caller.
        Return V23toV20.UserAuth.CUser.ConvertAuthUserSetting(retData, dest)
    End Function

    ''' <summary>
    ''' Converts the user type counter through the same V34, V30, V23, V20 chain, with fresh Nothing
    ''' destinations at the intermediate steps.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DataObjectV2.Device.UserAuth.Parameter.CTypeCounter) _
                                              As DataObjectV2.Device.UserAuth.Parameter.CTypeCounter
        Dim tempValue As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter = source
        Dim convValue As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
        Dim tmp As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = _
            V34toV30.UserAuth.CUser.ConvertTypeCounter(tempValue, convValue)
        Dim convertData As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
        Dim retData As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = _
            V30toV23.UserAuth.CUser.ConvertTypeCounter(tmp, convertData)
        Return V23toV20.UserAuth.CUser.ConvertTypeCounter(retData, dest)
    End Function

    ''' <summary>
    ''' Converts the size counter with the same chain. Only the returned value of each stage flows
    ''' onward.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DataObjectV2.Device.UserAuth.Parameter.CSizeCounter) _
                                              As DataObjectV2.Device.UserAuth.Parameter.CSizeCounter
        Dim tempValue As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter = source
        Dim convValue As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
        Dim tmp As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = _
            V34toV30.UserAuth.CUser.ConvertSizeCounter(tempValue, convValue)
        Dim convertData As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
        Dim retData As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = _
            V30toV23.UserAuth.CUser.ConvertSizeCounter(tmp, convertData)
        Return V23toV20.UserAuth.CUser.ConvertSizeCounter(retData, dest)
    End Function
End Class
End Namespace
