' Converts user records and their authentication and counter parameters from the v2 data objects
' to the V32 data objects, always going through the V23 and V30 models. CreateCollection builds a
' new V32 user collection. MoveCollection converts into a V32 collection the caller supplies,
' starting at a given index, and returns the count produced by the last step. The item and
' parameter converters hand intermediate results from one version converter to the next. Only the
' V30-to-V32 call receives the caller's dest. The class holds no fields, so calls do not depend on
' each other.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V20toV32.UserAuth
''' <summary>
''' CUserを制御する関数群定義クラス
''' </summary>
''' <remarks>
''' <para>Update History</para>
''' Version Date       UpdateContents
''' 3.2.0   2012/04/01 新規作成
''' </remarks>
Public Class CUser

    ''' <summary>
    ''' CUserInfoCollection生成
    ''' </summary>
    ''' <param name="sourceList">コピー元変換前CUserInfoCollectionデータ</param>
    ''' <returns>コピー先変換後CUserInfoCollectionデータ</returns>
    ''' <remarks>
    ''' <para>Update History</para>
    ''' Version Date       UpdateContents
    ''' 3.2.0   2012/04/01 新規作成
    ''' </remarks>
    Public Shared Function CreateCollection(sourceList As DataObject.Device.UserAuth.CUserInfoCollection) As DataObjectV32.Device.UserAuth.CUserInfoCollection
        ' Each local holds the user collection at one version. The V20-to-V23 step is taken from
        ' DataConvertV23, and the later steps from DataConvertV34.
        Dim destListV30 As DataObjectV30.Device.UserAuth.CUserInfoCollection = Nothing
        Dim destListV32 As DataObjectV32.Device.UserAuth.CUserInfoCollection = Nothing
        Dim destListV23 As DataObjectV23.Device.UserAuth.CUserInfoCollection = Nothing

        ' CUserInfoCollection(2.0)->CUserInfoCollection(2.3)->CUserInfoCollection(3.0)→CUserInfoCollection(3.2)
        destListV23 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)
        ' This step depends on the V23 collection produced by the previous call, so the order of
        ' these lines cannot change.
        destListV30 = DataConvertV34.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(destListV23)
        destListV32 = DataConvertV34.UnityToUnity.V30toV32.UserAuth.CUser.CreateCollection(destListV30)

        ' The V32 collection is returned as built by the final CreateCollection, with no further
        ' processing here.
        Return destListV32

    End Function

    ''' <summary>
    ''' CUserInfoCollectionの変換を行う
    ''' </summary>
    ''' <param name="sourceList">コピー元CUserInfoCollectionデータ</param>
    ''' <param name="destList">コピー先CUserInfoCollectionデータ</param>
    ''' <returns>コピー数</returns>
    ''' <remarks>
    ''' <para>Update History</para>
    ''' Version Date       UpdateContents
    ''' 3.2.0   2012/04/01 新規作成
    ''' </remarks>
    Public Shared Function MoveCollection(sourceList As DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV32.Device.UserAuth.CUserInfoCollection, intStartIndex As Integer) As Integer
        ' The V23 and V30 stages are created as new collections, and only the V30-to-V32 step uses
        ' the caller's destList. A change in destination handling therefore belongs in that last
        ' converter, not here.
        Dim intResult As Integer = 0
        Dim destListV30 As DataObjectV30.Device.UserAuth.CUserInfoCollection = Nothing
        Dim destListV23 As DataObjectV23.Device.UserAuth.CUserInfoCollection = Nothing
        ' CUserInfoCollection(2.0)->CUserInfoCollection(2.3)->CUserInfoCollection(3.0)→CUserInfoCollection(3.2)
        destListV23 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)
        destListV30 = DataConvertV34.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(destListV23)
        ' intStartIndex and destList go straight to the final step. The returned integer is that
        ' step's result, passed back unchanged.
        intResult = DataConvertV34.UnityToUnity.V30toV32.UserAuth.CUser.MoveCollection(destListV30, destList, intStartIndex)

        ' The initial 0 in intResult is never returned on its own, because the assignment above
        ' always replaces it.
        Return intResult

    End Function

    ''' <summary>
    ''' CUserInfoの変換を行う
    ''' </summary>
    ''' <param name="source">コピー元変換前CUserInfoデータ</param>
    ''' <param name="dest">コピー先変換後CUserInfoデータ</param>
    ''' <returns>変換後CUserInfoデータ</returns>
    ''' <remarks>
    ''' <para>Update History</para>
    ''' Version Date       UpdateContents
    ''' 3.2.0   2012/04/01 新規作成
    ''' </remarks>
    Public Shared Function ConvertItem(source As DataObject.Device.UserAuth.CUserInfo, dest As DataObjectV32.Device.UserAuth.CUserInfo) As DataObjectV32.Device.UserAuth.CUserInfo
        ' dest is passed ByVal in this method, unlike in ConvertAuthUserSetting and the counter
        ' converters. A replacement object made by the final step reaches the caller only through
        ' the return value.
        Dim destV32 As DataObjectV32.Device.UserAuth.CUserInfo = Nothing
        Dim destV30 As DataObjectV30.Device.UserAuth.CUserInfo = Nothing
        Dim destV23 As DataObjectV23.Device.UserAuth.CUserInfo = Nothing
        ' CUserInfo(2.0)->CUserInfo(2.3)->CUserInfo(3.0)→CUserInfo(3.2)
        destV23 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing)
        destV30 = DataConvertV34.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(destV23, Nothing)
        ' The V23 and V30 user records built above with Nothing as destination exist only as
        ' inputs. The caller's dest is supplied only here.
        destV32 = DataConvertV34.UnityToUnity.V30toV32.UserAuth.CUser.ConvertItem(destV30, dest)

        Return destV32

    End Function

    ''' <summary>
    ''' CAuthUserSettingの変換を行う
    ''' </summary>
    ''' <param name="source">コピー元変換前CAuthUserSettingデータ</param>
    ''' <returns>コピー先変換後CAuthUserSettingデータ</returns>
    ''' <remarks>
    ''' <para>Update History</para>
    ''' Version Date       UpdateContents
    ''' 3.2.0   2012/04/01 新規作成
    ''' </remarks>
    Public Shared Function ConvertAuthUserSetting(source As DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting
        ' Authentication user settings go through the CUser converters at each version step. Each
        ' call takes the prior version's object and an empty destination, except the last, which
        ' gets dest.
        Dim destV32 As DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
        Dim destV30 As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
        Dim destV23 As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
        ' CAuthUserSetting(2.0)->CAuthUserSetting(2.3)->CAuthUserSetting(3.0)→CAuthUserSetting(3.2)
        destV23 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
        destV30 = DataConvertV34.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(destV23, Nothing)
        destV32 = DataConvertV34.UnityToUnity.V30toV32.UserAuth.CUser.ConvertAuthUserSetting(destV30, dest)

        Return destV32

    End Function

    ''' <summary>
    ''' CTypeCounterの変換を行う
    ''' </summary>
    ''' <param name="source">コピー元変換前CTypeCounterデータ</param>
    ''' <returns>コピー先変換後CTypeCounterデータ</returns>
    ''' <remarks>
    ''' <para>Update History</para>
    ''' Version Date       UpdateContents
    ''' 3.2.0   2012/04/01 新規作成
    ''' </remarks>
    Public Shared Function ConvertTypeCounter(source As DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
        ' This converts the type counter through the CUser converter family. CTrack has a method
        ' with the same signature that routes through the CTrack converters instead.
        Dim destV32 As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter = Nothing
        Dim destV30 As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
        Dim destV23 As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
        ' CTypeCounter(2.0)->CTypeCounter(2.3)->CTypeCounter(3.0)→CTypeCounter(3.2)
        destV23 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
        destV30 = DataConvertV34.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(destV23, Nothing)
        destV32 = DataConvertV34.UnityToUnity.V30toV32.UserAuth.CUser.ConvertTypeCounter(destV30, dest)

        Return destV32

    End Function

    ''' <summary>
    ''' CSizeCounterの変換を行う
    ''' </summary>
    ''' <param name="source">コピー元変換前CSizeCounterデータ</param>
    ''' <returns>コピー先変換後CSizeCounterデータ</returns>
    ''' <remarks>
    ''' <para>Update History</para>
    ''' Version Date       UpdateContents
    ''' 3.2.0   2012/04/01 新規作成
    ''' </remarks>
    Public Shared Function ConvertSizeCounter(source As DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
        ' The size counter is converted the same way, via the CUser converters, and the final
        ' V30-to-V32 step alone receives dest.
        Dim destV32 As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter = Nothing
        Dim destV30 As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
        Dim destV23 As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
        ' CSizeCounter(2.0)->CSizeCounter(2.3)->CSizeCounter(3.0)→CSizeCounter(3.2)
        destV23 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
        destV30 = DataConvertV34.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(destV23, Nothing)
        destV32 = DataConvertV34.UnityToUnity.V30toV32.UserAuth.CUser.ConvertSizeCounter(destV30, dest)

        Return destV32

    End Function

End Class
End Namespace
