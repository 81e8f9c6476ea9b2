Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V34toV30
Imports DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV23

Namespace V34toV20.UserAuth
    ''' <summary>
    ''' Converts user-authentication records and counters from V34 to V20 through V30 and V23. Steps
    ''' are named by their namespace, since a bare CUser here means this class.
    ''' </summary>
    Public Class CUser

#Region "CreateCollection"
        ''' <summary>
        ''' creates V34 CUserInfoCollection to V20 CUserInfoCollection
        ''' </summary>
        ''' <param name="sourceList">v34 collection source list</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CUserInfoCollection) _
                                        As DataObjectV2.Device.UserAuth.CUserInfoCollection
            ' Only the V23 collection is held; the V30 collection is consumed inline by the
            ' V30->V23 step.
            Dim objV23 As DataObjectV23.Device.UserAuth.CUserInfoCollection = Nothing
            Dim objV20 As DataObjectV2.Device.UserAuth.CUserInfoCollection = Nothing

            '  convert from v34 -> v30 -> v23 --> v20
            objV23 = V30toV23.UserAuth.CUser.CreateCollection(V34toV30.UserAuth.CUser.CreateCollection(sourceList))
            objV20 = V23toV20.UserAuth.CUser.CreateCollection(objV23)
            Return objV20
        End Function
#End Region

#Region "MoveCollection"
        ''' <summary>
        ''' moves  V34 CUserInfoCollection to V20 CUserInfoCollection
        ''' </summary>
        ''' <param name="sourceList">v34 collection source list</param>
        ''' <param name="destList">v20 collection dest list</param>
        ''' <param name="intStartIndex">the start index of v20 collection</param>
        ''' <remarks></remarks>
        ''' <returns>the last index of collection</returns>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CUserInfoCollection, _
                                                        ByRef destList As DataObjectV2.Device.UserAuth.CUserInfoCollection, _
                                                        ByVal intStartIndex As Integer) _
                                    As Integer
            ' destList is untouched until the last step. Both intermediate collections are fully
            ' built first, without it.
            Dim objV23 As DataObjectV23.Device.UserAuth.CUserInfoCollection = Nothing
            Dim intDestStartIndex As Integer

            '  move from v34-list -> v30-list -> v23-list  list
            objV23 = V30toV23.UserAuth.CUser.CreateCollection(V34toV30.UserAuth.CUser.CreateCollection(sourceList))
            ' The returned index comes straight from the V23->V20 move, unchanged.
            intDestStartIndex = V23toV20.UserAuth.CUser.MoveCollection(objV23, destList, intStartIndex)
            Return intDestStartIndex
        End Function
#End Region

#Region "ConvertItem"
        ''' <summary>
        ''' convert item 
        ''' </summary>
        ''' <param name="source"> the source item </param>
        ''' <returns>the dest item</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CUserInfo, _
                                                     ByVal dest As DataObjectV2.Device.UserAuth.CUserInfo) As DataObjectV2.Device.UserAuth.CUserInfo
            ' The V34->V30 step is given Nothing and the V30->V23 step gets objV23 while it is
            ' Nothing, so no existing intermediate object is reused.
            Dim objV23 As DataObjectV23.Device.UserAuth.CUserInfo = Nothing

            'convert item 
            '  convert from V34 -> V30 -> V23 -> V2
            objV23 = V30toV23.UserAuth.CUser.ConvertItem(V34toV30.UserAuth.CUser.ConvertItem(source, Nothing), objV23)
            ' dest is ByVal, so this reassignment is local. The caller gets the converted user
            ' only through the return value.
            dest = V23toV20.UserAuth.CUser.ConvertItem(objV23, dest)
            Return dest
        End Function
#End Region

#Region "ConvertAuthUserSetting"
        ''' <summary>
        ''' convert V34 auth user setting to V20 auth user setting
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                     ByRef dest As DataObjectV2.Device.UserAuth.Parameter.CAuthUserSetting _
                                                     ) As DataObjectV2.Device.UserAuth.Parameter.CAuthUserSetting

            '  convert from V34->V30->V23->v20
            Dim objV23 As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            ' Stays Nothing. It is only the target of the first step and is never read again.
            Dim objV30 As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            Dim objV20 As DataObjectV2.Device.UserAuth.Parameter.CAuthUserSetting = Nothing

            '   convert from V34 to V23
            objV23 = V30toV23.UserAuth.CUser.ConvertAuthUserSetting(V34toV30.UserAuth.CUser.ConvertAuthUserSetting(source, objV30), objV23)
            ' convert V23 to v20
            objV20 = V23toV20.UserAuth.CUser.ConvertAuthUserSetting(objV23, dest)

            ' dest is passed on but not reassigned here. The caller's variable changes only if the
            ' last step writes back through it.
            Return objV20
        End Function
#End Region

#Region "ConvertTypeCounter"
        ''' <summary>
        ''' convert V34 to V20 type counter
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter, _
                                                     ByRef dest As DataObjectV2.Device.UserAuth.Parameter.CTypeCounter _
                                                     ) As DataObjectV2.Device.UserAuth.Parameter.CTypeCounter


            '  convert from V34->V30->V23->v20
            Dim objV23 As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            ' Stays Nothing. It is only the target of the first step and is never read again.
            Dim objV30 As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing

            ' convert from v34 to v23
            objV23 = V30toV23.UserAuth.CUser.ConvertTypeCounter(V34toV30.UserAuth.CUser.ConvertTypeCounter(source, objV30), objV23)
            '  convert from v23 to v20
            dest = V23toV20.UserAuth.CUser.ConvertTypeCounter(objV23, dest)
            ' dest is ByRef and was just overwritten with the last step's result. The caller's
            ' variable and the return value are therefore the same reference.
            Return dest
        End Function
#End Region

#Region "ConvertSizeCounter"
        ''' <summary>
        ''' convert V34 to V20 size counter
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter, _
                                                     ByRef dest As DataObjectV2.Device.UserAuth.Parameter.CSizeCounter _
                                                     ) As DataObjectV2.Device.UserAuth.Parameter.CSizeCounter

            '  convert from V34->V30->V23->v20
            Dim objV23 As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            ' Stays Nothing. It is only the target of the first step and is never read again.
            Dim objV30 As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing

            ' convert from v34 to v23
            objV23 = V30toV23.UserAuth.CUser.ConvertSizeCounter(V34toV30.UserAuth.CUser.ConvertSizeCounter(source, objV30), objV23)
            '  convert from v23 to v20
            dest = V23toV20.UserAuth.CUser.ConvertSizeCounter(objV23, dest)
            ' dest is ByRef and was overwritten above, so the caller's variable now holds the
            ' returned object.
            Return dest
        End Function
#End Region
    End Class
End Namespace
