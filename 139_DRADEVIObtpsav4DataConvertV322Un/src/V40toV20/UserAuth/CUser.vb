' Converts V4.0 user data to V2.0 types. The data covered is user lists, single users, auth-user
' settings, and type and size counters. Each method returns what the V40toV20 UserAuth library
' converter gives for the same arguments. No argument is checked here, and the methods share no
' state.
Option Strict On

Imports v2Object = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports v4Object = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports v4Convert = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV20.UserAuth

Namespace V40toV20.UserAuth
    Public Class CUser

#Region "Shared Function"
        ''' <summary>
        ''' 	Create Collection
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As v4Object.CUserInfoCollection) As v2Object.CUserInfoCollection

            ' v4Convert.CUser names the library class; a bare CUser here would mean this class
            ' itself.
            Return v4Convert.CUser.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' 	Move Collection
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As v4Object.CUserInfoCollection, ByRef destList As v2Object.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' destList is ByRef and intStartIndex is passed as given; the returned Integer comes
            ' straight from the library.
            Return v4Convert.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' 	Convert Item
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v4Object.CUserInfo, ByVal dest As v2Object.CUserInfo) As v2Object.CUserInfo

            ' dest is ByVal here, while the setting and counters below take dest ByRef, so only
            ' this method leaves the caller's variable pointing to the object it passed in.
            Return v4Convert.CUser.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' 	Convert AuthUserSetting
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v4Object.Parameter.CAuthUserSetting, ByRef dest As v2Object.Parameter.CAuthUserSetting) As v2Object.Parameter.CAuthUserSetting

            Return v4Convert.CUser.ConvertAuthUserSetting(source, dest)
        End Function

        ''' <summary>
        ''' ConvertTypeCounter
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As v4Object.Parameter.CTypeCounter, ByRef dest As v2Object.Parameter.CTypeCounter) As v2Object.Parameter.CTypeCounter

            ' The counter types are the same Parameter classes that CTrack converts, but this
            ' calls CUser's own library method.
            Return v4Convert.CUser.ConvertTypeCounter(source, dest)
        End Function

        ''' <summary>
        ''' ConvertSizeCounter
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As v4Object.Parameter.CSizeCounter, ByRef dest As v2Object.Parameter.CSizeCounter) As v2Object.Parameter.CSizeCounter

            Return v4Convert.CUser.ConvertSizeCounter(source, dest)
        End Function

#End Region

    End Class
End Namespace
