' Converts V42 user-authentication data (user collections, single user entries, auth user
' settings, type counters and size counters) into V41 form. Each shared function hands its
' arguments unchanged to the same-named function in
' DataConvertV42.UnityToUnity.V42toV41.UserAuth.CUser and returns that function's result. The
' class keeps no state, so the functions can be called in any order. Collections, items and
' parameter objects all take the same path: caller, then this wrapper, then the delegated
' converter.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth


Namespace V42toV41.UserAuth
    Public Class CUser

#Region "UserAuthのバージョンUP"
        ''' <summary>
        ''' UserAuthのバージョンUP
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CUserInfoCollection) As DataObjectV41.Device.UserAuth.CUserInfoCollection
            ' Return Values
            Dim Result As DataObjectV41.Device.UserAuth.CUserInfoCollection

            ' Working Values

            Result = DataConvertV42.UnityToUnity.V42toV41.UserAuth.CUser.CreateCollection(sourceList)

            ' The collection comes back exactly as the delegated CreateCollection builds it;
            ' nothing is checked, filtered or added here.
            Return Result


        End Function

        ''' <summary>
        ''' UserAuthのバージョンUP
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CUserInfoCollection, _
                                               ByRef destList As DataObjectV41.Device.UserAuth.CUserInfoCollection, _
                                               ByVal intStartIndex As Integer) As Integer


            ' Return Values
            Dim Result As Integer

            ' Working Values

            Result = DataConvertV42.UnityToUnity.V42toV41.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)

            ' The Integer comes straight from the delegated MoveCollection. destList is ByRef in
            ' this wrapper, so if the delegate reassigns it through a ByRef parameter, the
            ' caller's variable follows.
            Return Result

        End Function

        ''' <summary>
        ''' UserAuthのバージョンUP
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.UserAuth.CUserInfo, _
                                                       ByVal dest As DataObjectV41.Device.UserAuth.CUserInfo) As DataObjectV41.Device.UserAuth.CUserInfo


            ' Return Values
            Dim Result As DataObjectV41.Device.UserAuth.CUserInfo

            ' dest is ByVal in this wrapper, unlike the other converters here. If the delegate
            ' builds a new object instead of filling dest, the caller gets that object only from
            ' this return value, not through its own dest variable.
            Result = DataConvertV42.UnityToUnity.V42toV41.UserAuth.CUser.ConvertItem(source, dest)

            Return Result


        End Function

        ''' <summary>
        ''' UserAuthのバージョンUP
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                       ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting


            ' Return Values
            Dim Result As DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting

            ' dest is ByRef here, so a replacement object that the delegate assigns through a
            ' ByRef parameter reaches the caller's variable as well as the return value.
            Result = DataConvertV42.UnityToUnity.V42toV41.UserAuth.CUser.ConvertAuthUserSetting(source, dest)

            Return Result


        End Function

        ''' <summary>
        ''' UserAuthのバージョンUP
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter, _
                                                       ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter

            ' Return Values
            Dim Result As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter

            ' This passes through unchanged in the same way as ConvertAuthUserSetting; the
            ' returned counter is whatever the delegate produced.
            Result = DataConvertV42.UnityToUnity.V42toV41.UserAuth.CUser.ConvertTypeCounter(source, dest)

            Return Result


        End Function

        ''' <summary>
        ''' UserAuthのバージョンUP
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter, _
                                                       ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter


            ' Return Values
            Dim Result As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter

            ' This passes through unchanged in the same way as ConvertTypeCounter; nothing about
            ' the size counter is altered in this wrapper.
            Result = DataConvertV42.UnityToUnity.V42toV41.UserAuth.CUser.ConvertSizeCounter(source, dest)

            Return Result


        End Function
#End Region

    End Class
End Namespace
