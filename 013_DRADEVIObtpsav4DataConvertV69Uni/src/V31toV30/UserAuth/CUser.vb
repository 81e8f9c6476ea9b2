' Exposes the V31-to-V30 conversion of user information by forwarding each call to the class of
' the same name under V31CONV.UnityToUnity.V31toV30.UserAuth. No method adds logic of its own.
' Arguments go through unchanged and the delegate's result is returned as it is. Behaviour on
' Nothing, empty or out-of-range input is therefore whatever the delegate does.
#Region " Imports "

Imports V30OBJ = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V31OBJ = DRADEVIO.bt.psa.v3.DataObjectV31
Imports V31CONV = DRADEVIO.bt.psa.v3.DataConvertV31

#End Region

Namespace V31toV30.UserAuth
    Public Class CUser

#Region " Public Function "

        Public Shared Function CreateCollection(ByVal sourceList As V31OBJ.Device.UserAuth.CUserInfoCollection) As V30OBJ.Device.UserAuth.CUserInfoCollection
            Return V31CONV.UnityToUnity.V31toV30.UserAuth.CUser.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' intStartIndex and the Integer result pass straight through. Because destList is ByRef
        ''' here, the caller's variable ends up holding whatever the delegate leaves in it.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V31OBJ.Device.UserAuth.CUserInfoCollection _
                                              , ByRef destList As V30OBJ.Device.UserAuth.CUserInfoCollection _
                                              , ByVal intStartIndex As Integer) As Integer
            Return V31CONV.UnityToUnity.V31toV30.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Unlike the other conversions, this wrapper takes dest ByVal, so a replacement object
        ''' assigned to dest never reaches the caller's variable. Use the returned object instead.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V31OBJ.Device.UserAuth.CUserInfo _
                                           , ByVal dest As V30OBJ.Device.UserAuth.CUserInfo) As V30OBJ.Device.UserAuth.CUserInfo
            Return V31CONV.UnityToUnity.V31toV30.UserAuth.CUser.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' The authentication, type counter and size counter conversions take dest ByRef, so the
        ''' caller's variable ends up holding whatever the delegate leaves in dest.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As V31OBJ.Device.UserAuth.Parameter.CAuthUserSetting _
                                                      , ByRef dest As V30OBJ.Device.UserAuth.Parameter.CAuthUserSetting) As V30OBJ.Device.UserAuth.Parameter.CAuthUserSetting
            Return V31CONV.UnityToUnity.V31toV30.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As V31OBJ.Device.UserAuth.Parameter.CTypeCounter _
                                                  , ByRef dest As V30OBJ.Device.UserAuth.Parameter.CTypeCounter) As V30OBJ.Device.UserAuth.Parameter.CTypeCounter
            Return V31CONV.UnityToUnity.V31toV30.UserAuth.CUser.ConvertTypeCounter(source, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As V31OBJ.Device.UserAuth.Parameter.CSizeCounter _
                                                  , ByRef dest As V30OBJ.Device.UserAuth.Parameter.CSizeCounter) As V30OBJ.Device.UserAuth.Parameter.CSizeCounter
            Return V31CONV.UnityToUnity.V31toV30.UserAuth.CUser.ConvertSizeCounter(source, dest)
        End Function

#End Region ' Public Function

    End Class
End Namespace
