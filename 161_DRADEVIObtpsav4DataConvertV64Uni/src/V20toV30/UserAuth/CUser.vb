' Converts v2.0 device-user data into v3.0 types: user collections, single user records, and the
' general-user registration, type-counter and size-counter parameter tables. Each method first
' runs the matching V20toV23 converter from the DataConvertV23 library, then passes its output to
' the matching V23toV30 converter and returns that stage's result directly. Nothing is stored
' between calls, so the methods can be called in any order.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter

Namespace V20toV30.UserAuth
Public Class CUser

#Region "変換処理"

    ''' <summary>
    ''' コレクションの生成
    ''' </summary>
    ''' <param name="sourceList">変換前のテーブル構造体</param>
    ''' <returns>変換後のテーブル構造体</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
        ' No destination is supplied: the v2.3 collection is built fresh, and the V23toV30 stage
        ' builds the returned v3.0 collection from it.
        Return V23toV30.UserAuth.CUser.CreateCollection( _
                   DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
    End Function

    ''' <summary>
    ''' Converts the whole source list to v2.3 with CreateCollection before the V23toV30
    ''' MoveCollection receives it together with destList and intStartIndex. The integer that stage
    ''' returns is passed back unchanged.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
        Return V23toV30.UserAuth.CUser.MoveCollection( _
                   DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList), destList, intStartIndex)
    End Function

    ''' <summary>
    ''' ユーザーデータテーブル構造体(CUserInfo)の変換処理
    ''' </summary>
    ''' <param name="source">変換前のテーブル構造体</param>
    ''' <param name="dest">変換後のテーブル構造体</param>
    ''' <returns>変換後のテーブル構造体</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo
        ' dest is ByVal, so a replacement object assigned by the final stage never reaches the
        ' caller's variable; use the returned record.
        Return V23toV30.UserAuth.CUser.ConvertItem( _
                   DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), dest)
    End Function

    ''' <summary>
    ''' 一般ユーザー登録のパラメータテーブル構造体(CAuthUserSetting)の変換処理
    ''' </summary>
    ''' <param name="source">変換前のテーブル構造体</param>
    ''' <param name="dest">変換後のテーブル構造体</param>
    ''' <returns>変換後のテーブル構造体</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
        ' The v2.3 registration table comes from a first-stage call given Nothing as destination;
        ' only the caller's dest goes to the final stage.
        Return V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
                   DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), dest)
    End Function

    ''' <summary>
    ''' 種別カウンターのパラメータテーブル構造体(CTypeCounter)の変換処理
    ''' </summary>
    ''' <param name="source">変換前のテーブル構造体</param>
    ''' <param name="dest">変換後のテーブル構造体</param>
    ''' <returns>変換後のテーブル構造体</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        ' Same two-stage chain for the type counter table.
        Return V23toV30.UserAuth.CUser.ConvertTypeCounter( _
                   DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest)
    End Function

    ''' <summary>
    ''' サイズカウンターのパラメータテーブル構造体(CSizeCounter)の変換処理
    ''' </summary>
    ''' <param name="source">変換前のテーブル構造体</param>
    ''' <param name="dest">変換後のテーブル構造体</param>
    ''' <returns>変換後のテーブル構造体</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        ' Same two-stage chain for the size counter table.
        Return V23toV30.UserAuth.CUser.ConvertSizeCounter( _
                   DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest)
    End Function

#End Region

End Class
End Namespace
