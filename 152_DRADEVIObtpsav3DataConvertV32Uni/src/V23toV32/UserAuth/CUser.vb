' Converts CUser user-auth data, covering user lists, single users, user settings and counters,
' from V23 to V32. Each method calls the same-named V23-to-V30 converter and then the V30-to-V32
' converter on its output. Every intermediate is a V30 object built from scratch with no
' caller-supplied target, and only the final step touches the caller's destination. No fields are
' kept between calls, so there is no required call order.
Imports DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V23toV30.UserAuth
Imports DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V30toV32.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV32
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V23toV32.UserAuth
    ''' <summary>
    ''' ユーザー認証サービスのバージョン変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser

        ''' <summary>
        ''' The V23 user list is turned into a V30 collection, and that collection is then built
        ''' into a new V32 collection that is returned.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V23.Device.UserAuth.CUserInfoCollection) _
        As CUserInfoCollection

            ' V23⇒V30
            Dim V30Temp As DataObjectV30.Device.UserAuth.CUserInfoCollection = V23toV30.UserAuth.CUser.CreateCollection(sourceList)

            ' V30⇒V32
            Return V30toV32.UserAuth.CUser.CreateCollection(V30Temp)

        End Function

        ''' <summary>
        ''' A full V30 copy of sourceList is built first. The move into destList from intStartIndex
        ''' is then done entirely by the V30-to-V32 converter, whose return value is passed back.
        ''' </summary>
        Public Shared Function MoveCollection( _
         ByVal sourceList As V23.Device.UserAuth.CUserInfoCollection _
        , ByRef destList As CUserInfoCollection _
        , ByVal intStartIndex As Int32 _
        ) As Int32

            ' V23⇒V30
            Dim V30Temp As DataObjectV30.Device.UserAuth.CUserInfoCollection = V23toV30.UserAuth.CUser.CreateCollection(sourceList)

            ' V30⇒V32
            Return V30toV32.UserAuth.CUser.MoveCollection(V30Temp, destList, intStartIndex)

        End Function


        ''' <summary>
        ''' dest is ByVal here, so if the V30-to-V32 step replaces it, only the return value carries
        ''' the new object. The caller's own variable keeps its old reference.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V23.Device.UserAuth.CUserInfo _
                                               , ByVal dest As CUserInfo) As CUserInfo

            ' V23⇒V30
            Dim V30Temp As DataObjectV30.Device.UserAuth.CUserInfo = V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)

            ' V30⇒V32
            Return V30toV32.UserAuth.CUser.ConvertItem(V30Temp, dest)

        End Function

        ''' <summary>
        ''' ユーザー設定情報変換処理
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As V23.Device.UserAuth.Parameter.CAuthUserSetting _
                                               , ByRef dest As CAuthUserSetting) As CAuthUserSetting

            ' The user setting is converted to V30 with Nothing as the target, so the first step
            ' never writes into the caller's object. The ByRef dest is then forwarded to the
            ' V30-to-V32 setting converter.
            Dim _temp1 As V23.Device.UserAuth.Parameter.CAuthUserSetting = source

            ' V23⇒V30
            Dim V30Temp As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)

            ' V30⇒V32
            Return V30toV32.UserAuth.CUser.ConvertAuthUserSetting(V30Temp, dest)

        End Function

        ''' <summary>
        ''' カウンタ情報変換処理
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As V23.Device.UserAuth.Parameter.CTypeCounter _
                                               , ByRef dest As CTypeCounter) As CTypeCounter

            ' Type counters follow the shared two-step path, and the V30-to-V32 step's result is
            ' returned unchanged.
            Dim _temp1 As V23.Device.UserAuth.Parameter.CTypeCounter = source

            ' V23⇒V30
            Dim V30Temp As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = V23toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)

            ' V30⇒V32
            Return V30toV32.UserAuth.CUser.ConvertTypeCounter(V30Temp, dest)

        End Function

        ''' <summary>
        ''' カウンタ情報変換処理
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As V23.Device.UserAuth.Parameter.CSizeCounter _
                                               , ByRef dest As CSizeCounter) As CSizeCounter

            ' Size counters are handled like type counters. The intermediate is a fresh V30
            ' object, and dest is given only to the last step.
            Dim _temp1 As V23.Device.UserAuth.Parameter.CSizeCounter = source

            ' V23⇒V30
            Dim V30Temp As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = V23toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)

            ' V30⇒V32
            Return V30toV32.UserAuth.CUser.ConvertSizeCounter(V30Temp, dest)

        End Function


    End Class
End Namespace
