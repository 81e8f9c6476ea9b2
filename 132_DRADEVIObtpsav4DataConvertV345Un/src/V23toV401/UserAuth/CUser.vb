Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V23toV401.UserAuth
#Region "CUser"
    ''' <summary>
    ''' User accounts take the same route as tracking accounts. They go from V23 to V30, then the
    ''' V30toV401 converter takes them straight to V401 without a V40 step.
    ''' </summary>
    Public Class CUser
#Region "Create Collection"
        Shared Function CreateCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CUserInfoCollection _
                                         ) As DataObjectV401.Device.UserAuth.CUserInfoCollection
            ' The intermediate V30 collection is built from the entire source list before any V401
            ' object exists.
            Dim listV30 As DataObjectV30.Device.UserAuth.CUserInfoCollection = V23toV30.UserAuth.CUser.CreateCollection(sourceList)
            ' listV40 holds the V401 collection, despite its name.
            Dim listV40 As DataObjectV401.Device.UserAuth.CUserInfoCollection = V30toV401.UserAuth.CUser.CreateCollection(listV30)
            Return listV40
        End Function
#End Region

#Region "Move Collection"
        ''' <summary>
        ''' Like CreateCollection, except the converted entries go into the caller's destList from
        ''' intStartIndex.
        ''' </summary>
        Shared Function MoveCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                               ByRef destList As DataObjectV401.Device.UserAuth.CUserInfoCollection, _
                               ByVal intStartIndex As Integer) As Integer

            ' A separate V30 collection is built first. Only the V401 step receives destList.
            Dim listV30 As DataObjectV30.Device.UserAuth.CUserInfoCollection = V23toV30.UserAuth.CUser.CreateCollection(sourceList)
            ' The returned index comes directly from the V30-to-V401 move.
            Return V30toV401.UserAuth.CUser.MoveCollection(listV30, destList, intStartIndex)
        End Function
#End Region


#Region "Convert CUserInfo V23 to V401 Item"
        ''' <summary>
        ''' Convert CUserInfo V23 to V401
        ''' </summary>
        ''' <param name="source">CUserInfo V23</param>
        ''' <returns>CUserInfo V401</returns>
        ''' <remarks></remarks>
        Shared Function ConvertItem(ByVal source As DataObjectV23.Device.UserAuth.CUserInfo, _
                          ByVal dest As DataObjectV401.Device.UserAuth.CUserInfo) As DataObjectV401.Device.UserAuth.CUserInfo

            ' V401 will convert from V30 data
            Dim userV30 As DataObjectV30.Device.UserAuth.CUserInfo = V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)

            ' Convert to V401
            Return V30toV401.UserAuth.CUser.ConvertItem(userV30, dest)

        End Function
#End Region


#Region "Convert Auth User Setting"
        ''' <summary>
        ''' Convert CAuthUserSetting V23 to V401
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest">CAuthUserSetting V401</param>
        ''' <returns>CAuthUserSetting V401</returns>
        ''' <remarks></remarks>
        Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
                                               ByRef dest As DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting

            ' Convert V23 to V30
            Dim v30Data As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)

            ' Convert v30 to v401
            Return V30toV401.UserAuth.CUser.ConvertAuthUserSetting(v30Data, dest)

        End Function
#End Region


#Region "Convert Type Counter"
        ''' <summary>
        ''' Convert CTypeCounter V23 to V401
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest">CTypeCounter V401</param>
        ''' <returns>CTypeCounter V401</returns>
        ''' <remarks></remarks>
        Shared Function ConvertTypeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                           ByRef dest As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter

            ' Convert V23 to V30
            Dim v30Data As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = V23toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)

            ' Convert v30 to v401
            Return V30toV401.UserAuth.CUser.ConvertTypeCounter(v30Data, dest)

        End Function
#End Region

#Region "Convert Size Counter"
        ''' <summary>
        ''' Convert CSizeCounter V23 to V401
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest">CSizeCounter V401</param>
        ''' <returns>CSizeCounter V401</returns>
        ''' <remarks></remarks>
        Shared Function ConvertSizeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                           ByRef dest As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter

            ' Convert V23 to V30
            Dim v30Data As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = V23toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)

            ' Convert v30 to v401
            Return V30toV401.UserAuth.CUser.ConvertSizeCounter(v30Data, dest)

        End Function
#End Region

    End Class
#End Region
End Namespace
