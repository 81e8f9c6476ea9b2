' Lowers personal-authentication user data from the V32 object model to V20 by composing three
' existing converters per call. The first two, V32toV30 and V30toV23, come from DataConvertV422,
' and the last, V23toV20, comes from DataConvertV23. The methods cover building a whole
' collection, moving a collection into an existing destination, converting single user entries,
' and converting the nested auth-user setting, type counter and size counter parameters. Every
' intermediate hop receives Nothing as its destination. The caller's dest or destList is passed
' only to the last hop, and that hop's result is returned directly. The class keeps no fields, so
' calls can be made in any order.
Imports DataObjectV32=DRADEVIO.bt.psa.v3.DataObjectV32
Imports DataObjectV30=DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV23=DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV20=DRADEVIO.bt.psa.v2.DataObject
Imports DataConvertV422=DRADEVIO.bt.psa.v4.DataConvertV422
Imports DataConvertV23=DRADEVIO.bt.psa.v2.DataConvertV23
Namespace V32toV20.UserAuth
''' <summary>
''' 個人認証（ユーザー）
''' </summary>
''' <remarks></remarks>
Public Class CUser

    ''' <summary>
    ''' Returns a new V20 collection built from the complete V32 list. The inner calls are evaluated
    ''' first, starting with V32toV30, so the V23toV20 step always receives a V23 collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV32.Device.UserAuth.CUserInfoCollection) As DataObjectV20.Device.UserAuth.CUserInfoCollection
        '１．V30の構造に変換する
        Dim v30list As DataObjectV23.Device.UserAuth.CUserInfoCollection = _
                        DataConvertV422.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection( _
                            DataConvertV422.UnityToUnity.V32toV30.UserAuth.CUser.CreateCollection(sourceList))
        '２．V20の構造に変換する
        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(v30list)
    End Function

    ''' <summary>
    ''' Shares its first two hops with CreateCollection and then delegates placement to V23toV20
    ''' MoveCollection. destList (ByRef) and intStartIndex go only to that call, and its Integer
    ''' result is the return value. Any meaning of the index or the returned number therefore comes
    ''' from that converter, not from this method.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV32.Device.UserAuth.CUserInfoCollection, _
                                    ByRef destList As DataObjectV20.Device.UserAuth.CUserInfoCollection, _
                                    ByVal intStartIndex As Integer) As Integer

        '１．V30の構造に変換する
        Dim v30list As DataObjectV23.Device.UserAuth.CUserInfoCollection = _
            DataConvertV422.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection( _
             DataConvertV422.UnityToUnity.V32toV30.UserAuth.CUser.CreateCollection(sourceList))

        '２．V20の構造に変換する
        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(v30list, destList, intStartIndex)

    End Function

    ''' <summary>
    ''' Only the final V23toV20 ConvertItem writes into dest, because each intermediate step gets
    ''' Nothing. dest is ByVal, so if that call creates a new object, the caller learns of it only
    ''' through the return value. The parameter converters below, by contrast, take dest ByRef.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV32.Device.UserAuth.CUserInfo, _
                                     ByVal dest As DataObjectV20.Device.UserAuth.CUserInfo) As DataObjectV20.Device.UserAuth.CUserInfo

        '１．V30の構造に変換する
        Dim V30Item As DataObjectV23.Device.UserAuth.CUserInfo = _
            DataConvertV422.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem( _
            DataConvertV422.UnityToUnity.V32toV30.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)
        '２．V20の構造に変換する
        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(V30Item, dest)

    End Function

    ''' <summary>
    ''' 個人認証設定
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertAuthUserSetting( _
            ByVal source As DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByRef dest As DataObjectV20.Device.UserAuth.Parameter.CAuthUserSetting) _
            As DataObjectV20.Device.UserAuth.Parameter.CAuthUserSetting

        '１．V30の構造に変換する
        Dim V30AuthUserSetting As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = _
            DataConvertV422.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting( _
            DataConvertV422.UnityToUnity.V32toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing)
        '２．V20の構造に変換する
        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(V30AuthUserSetting, dest)

    End Function

    ''' <summary>
    ''' 種別カウンタ情報
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertTypeCounter( _
            ByVal source As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As DataObjectV20.Device.UserAuth.Parameter.CTypeCounter) _
            As DataObjectV20.Device.UserAuth.Parameter.CTypeCounter

        '１．V30の構造に変換する
        Dim V30TypeCounter As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = _
            DataConvertV422.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter( _
            DataConvertV422.UnityToUnity.V32toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing)
        '２．V20の構造に変換する
        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(V30TypeCounter, dest)

    End Function

    ''' <summary>
    ''' サイズ別カウンタ情報
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertSizeCounter( _
            ByVal source As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As DataObjectV20.Device.UserAuth.Parameter.CSizeCounter) _
            As DataObjectV20.Device.UserAuth.Parameter.CSizeCounter

        '１．V30の構造に変換する
        Dim V30SizeCounter As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = _
            DataConvertV422.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter( _
            DataConvertV422.UnityToUnity.V32toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing)
        '２．V20の構造に変換する
        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(V30SizeCounter, dest)

    End Function

End Class
End Namespace
