' Converts user-authentication objects from the DataObjectV23 model to the DataObjectV34 model in
' two hops. Each public method first runs the matching V23toV30.UserAuth.CUser converter to build
' an intermediate DataObjectV30 object. It then hands that object to the same-named
' V30toV34.UserAuth.CUser converter and returns that result. Every first hop is given Nothing as
' its destination, so the caller's dest only ever reaches the second hop. No state is kept between
' calls, and the intermediate object lives for one call only.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter

Namespace V23toV34.UserAuth

    '*********************************************************************************
    ' * 
    ' * Class for Convert
    ' * 
    ' * [4.0.0.0]  '13/08/12
    ' * 
    ' *********************************************************************************/
    Public Class CUser

#Region "Create "

        ''' <summary>
        ''' The whole intermediate V30 collection is built from sourceList before the V34 collection
        ''' is started. The returned collection is whatever the second hop creates.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection) As CUserInfoCollection

            Dim objUserCol4_0 As CUserInfoCollection

            Dim objUserCol3_0 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = V23toV30.UserAuth.CUser.CreateCollection(sourceList)

            objUserCol4_0 = V30toV34.UserAuth.CUser.CreateCollection(objUserCol3_0)

            Return objUserCol4_0

        End Function

#End Region

#Region "MoveCollection "

        ''' <summary>
        ''' The first hop always converts all of sourceList; destList and intStartIndex are used
        ''' only by the second hop. The returned count comes unchanged from
        ''' V30toV34.UserAuth.CUser.MoveCollection.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer) As Integer

            Dim intCounter As Integer

            Dim objUserCol_3_0 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = V23toV30.UserAuth.CUser.CreateCollection(sourceList)


            intCounter = V30toV34.UserAuth.CUser.MoveCollection(objUserCol_3_0, destList, intStartIndex)

            Return intCounter

        End Function

#End Region

#Region "ConvertItem "

        ''' <summary>
        ''' Unlike its siblings here, dest is ByVal. If the second hop puts a new object in dest,
        ''' the caller's variable keeps its old reference, so callers must use the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As CUserInfo) As CUserInfo

            Dim ui3_0 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo = V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)

            Return V30toV34.UserAuth.CUser.ConvertItem(ui3_0, dest)
        End Function

#End Region

#Region "ConvertAuthUserSetting "

        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As CAuthUserSetting) As CAuthUserSetting

            Dim objAuthUserSetting3_0 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)

            ' CType narrows the second hop's result to the V34 CAuthUserSetting type. A run-time
            ' object of an incompatible type would make the cast throw InvalidCastException.
            Return CType(V30toV34.UserAuth.CUser.ConvertAuthUserSetting(objAuthUserSetting3_0, dest), CAuthUserSetting)

        End Function

#End Region


#Region "ConvertTypeCounter "

        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter

            Dim objTypeCounter4_0 As CTypeCounter

            ' Nothing as destination keeps this first hop from writing into any caller-owned
            ' object; only the V34 step below receives dest.
            Dim objTypeCounter3_0 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = V23toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)

            objTypeCounter4_0 = V30toV34.UserAuth.CUser.ConvertTypeCounter(objTypeCounter3_0, dest)

            Return objTypeCounter4_0

        End Function

#End Region

#Region "ConvertSizeCounter "

        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter

            Dim objSizeCounter3_0 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = V23toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)

            ' dest stays ByRef through this call, as in ConvertTypeCounter and
            ' ConvertAuthUserSetting.
            Dim objSizeCounter4_0 As CSizeCounter = V30toV34.UserAuth.CUser.ConvertSizeCounter(objSizeCounter3_0, dest)

            Return objSizeCounter4_0

        End Function

#End Region

    End Class  ' End Class CUser

End Namespace
