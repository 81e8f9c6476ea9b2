' Converts CyberOffice user information from V34 to V23: user collections, single users,
' authentication user settings, and type and size counters. Every method runs the V34toV30
' converter to get a temporary V30 object, feeds it to the V30toV23 converter, and returns that
' result. The second hop therefore sees only the V30 object and dest, never the V34 source. Any
' mapping change must be made in one of those two converters.
Imports DataObjectV34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports Version30 = DRADEVIO.bt.psa.v3
Imports Version23 = DRADEVIO.bt.psa.v2

Namespace V34toV23.UserAuth
''' <summary>
''' CyberOffice用のUserinfoクラスをV34からV23に変換する
''' </summary>
''' <remarks></remarks>
Public Class CUser

    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CUserInfoCollection _
                                    ) As Version23.DataObjectV23.Device.UserAuth.CUserInfoCollection

        Dim v30 As Version30.DataObjectV30.Device.UserAuth.CUserInfoCollection
        v30 = V34toV30.UserAuth.CUser.CreateCollection(sourceList)
        CreateCollection = V30toV23.UserAuth.CUser.CreateCollection(v30)
    End Function

    ''' <summary>
    ''' The whole source is converted to a V30 collection before any item is moved. The V30-to-V23
    ''' step then fills destList from intStartIndex, and its Integer result is returned as is.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CUserInfoCollection, _
                                            ByRef destList As Version23.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                            ByVal intStartIndex As Integer) As Integer

        Dim v30 As Version30.DataObjectV30.Device.UserAuth.CUserInfoCollection
        v30 = V34toV30.UserAuth.CUser.CreateCollection(sourceList)
        MoveCollection = V30toV23.UserAuth.CUser.MoveCollection(v30, destList, intStartIndex)

    End Function

    ''' <summary>
    ''' dest is passed by value, so a replacement object made by the second hop reaches the caller
    ''' only through the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CUserInfo, _
                                        ByVal dest As Version23.DataObjectV23.Device.UserAuth.CUserInfo _
                                        ) As Version23.DataObjectV23.Device.UserAuth.CUserInfo

        ' Nothing is given as the V30 target, so this intermediate user is never taken from the
        ' caller.
        Dim v30 As Version30.DataObjectV30.Device.UserAuth.CUserInfo = V34toV30.UserAuth.CUser.ConvertItem(source, Nothing)
        ConvertItem = V30toV23.UserAuth.CUser.ConvertItem(v30, dest)

    End Function

    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting, _
                                       ByRef dest As Version23.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting) _
                                        As Version23.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting

        '変換 v3.4 -> v3.0
        Dim v30 As Version30.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
        ' The V30 setting is built without a target; the caller's dest is used only by the second
        ' conversion below.
        v30 = V34toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)

        '変換 v3.0 -> V2.3
        ConvertAuthUserSetting = V30toV23.UserAuth.CUser.ConvertAuthUserSetting(v30, dest)
    End Function
    ''' CounterInfo Start -- 2010/04/20
    Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter, _
                                        ByRef dest As Version23.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter _
                                       ) As Version23.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        ' The intermediate V30 type counter exists only for this call; dest, received ByRef, goes
        ' only to the V30-to-V23 step.
        Dim v30 As Version30.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = V34toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)

        ConvertTypeCounter = V30toV23.UserAuth.CUser.ConvertTypeCounter(v30, dest)
    End Function

    'SizeCounter
    Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter, _
                                       ByRef dest As Version23.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter _
                                      ) As Version23.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        ' Size counters take the same two hops as type counters, with the caller's dest used only
        ' in the second one.
        Dim v30 As Version30.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = V34toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
        ConvertSizeCounter = V30toV23.UserAuth.CUser.ConvertSizeCounter(v30, dest)
    End Function
    ''' CounterInfo End -- 2010/04/20
End Class
End Namespace
