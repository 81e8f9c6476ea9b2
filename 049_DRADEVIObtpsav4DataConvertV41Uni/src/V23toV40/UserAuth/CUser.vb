' Converts user-authentication data from the V23 object model to the V40 model in two hops. Each
' method first hands the V23 input to the V23toV30 converter under v4.DataConvertV41.UnityToUnity,
' with Nothing as its destination. It then passes the resulting V30 object, plus the caller's
' destination where there is one, to the matching V30toV40 converter. Every method is Shared and
' keeps no state; the V30 object is held only in a local for one call. Each method returns
' whatever the second stage returns, and this class does no field mapping of its own.
#Region "using"
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter
#End Region


Namespace V23toV40.UserAuth
    Public Class CUser
#Region "変換処理"
        ''' <summary>
        ''' Builds a fresh V40 user collection: the whole V23 list becomes a V30 collection first,
        ''' and only that intermediate collection is seen by the V30toV40 stage.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection) As v4.DataObjectV40.Device.UserAuth.CUserInfoCollection
            Dim workCollection As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
            Dim destCollection As v4.DataObjectV40.Device.UserAuth.CUserInfoCollection = v4.DataConvertV41.UnityToUnity.V30toV40.UserAuth.CUser.CreateCollection(workCollection)

            Return destCollection
        End Function

        ''' <summary>
        ''' The start index goes to the second stage alone, since the first stage converts every
        ''' entry of sourceList. The Integer handed back is the V30toV40 MoveCollection result
        ''' unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As v4.DataObjectV40.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            Dim workCollection As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
            Dim resultNo As Integer = v4.DataConvertV41.UnityToUnity.V30toV40.UserAuth.CUser.MoveCollection(workCollection, destList, intStartIndex)

            Return resultNo
        End Function

        ''' <summary>
        ''' Unlike the other converters here, dest is ByVal, so the caller's variable is never
        ''' reassigned; callers must use the returned object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CUserInfo, _
                                           ByVal dest As v4.DataObjectV40.Device.UserAuth.CUserInfo) As v4.DataObjectV40.Device.UserAuth.CUserInfo

            Dim workCollection As v3.DataObjectV30.Device.UserAuth.CUserInfo = v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)
            Dim destCollection As v4.DataObjectV40.Device.UserAuth.CUserInfo = v4.DataConvertV41.UnityToUnity.V30toV40.UserAuth.CUser.ConvertItem(workCollection, dest)

            Return destCollection
        End Function

        ''' <summary>
        ''' Because dest is ByRef, a reassignment made by the V30toV40 stage reaches the caller only
        ''' if that stage also takes it ByRef; the return value is the dependable result.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting) As v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting
            Dim workItem As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            Dim destItem As v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting = Nothing

            workItem = v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
            destItem = v4.DataConvertV41.UnityToUnity.V30toV40.UserAuth.CUser.ConvertAuthUserSetting(workItem, dest)

            Return destItem
        End Function

        ''' <summary>
        ''' Same two-hop path for the type counter; the V30 object built in between is dropped once
        ''' the call returns.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
            Dim workCollection As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim destItem As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter = Nothing

            workCollection = v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
            destItem = v4.DataConvertV41.UnityToUnity.V30toV40.UserAuth.CUser.ConvertTypeCounter(workCollection, dest)

            Return destItem
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
            Dim workItem As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim destItem As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter = Nothing

            workItem = v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
            destItem = v4.DataConvertV41.UnityToUnity.V30toV40.UserAuth.CUser.ConvertSizeCounter(workItem, dest)

            Return destItem
        End Function
#End Region

    End Class
End Namespace
