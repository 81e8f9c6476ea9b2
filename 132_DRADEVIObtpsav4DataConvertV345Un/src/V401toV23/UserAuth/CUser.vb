' Converts V401 CUser data objects to V23 by chaining the V401→V30 and V30→V23 CUser converters.
' This covers the CUserInfo collection and its items, and the CAuthUserSetting, CTypeCounter and
' CSizeCounter parameters. Each function builds an intermediate V30 object from the source alone.
' The second stage then produces the V23 result, taking the caller's destination where one is
' given. Nothing is stored between calls, so the functions do not depend on each other or on call
' order.
Option Strict On
Imports DataObject = DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Namespace V401toV23.UserAuth
    ''' <summary>
    ''' <para>データ変換クラス[UserAuth.CUser]</para>
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' Does nothing; all members are Shared and need no instance.
        ''' </summary>
        Public Sub New()
            'インスタンス不要
        End Sub

        ''' <summary>
        ''' <para>データオブジェクト[UserAuth.CUserInfo]のコレクションクラスを生成します。</para>
        ''' </summary>
        ''' <param name="sourceList">変換元データオブジェクト</param>
        ''' <returns>生成コレクションクラス</returns>
        ''' <remarks>
        ''' <para>変換元、変換先ともに同じコレクションクラスを生成するだけ。</para>
        ''' <para>戻り値のコレクションクラスに移送は含まない。</para>
        ''' </remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObject.CUserInfoCollection) As _
            v2.DataObjectV23.Device.UserAuth.CUserInfoCollection

            ' V40c→V30c
            Dim oldObj As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            ' Step one creates the V30 CUserInfo collection from the V401 source.
            oldObj = UnityToUnity.V401toV30.UserAuth.CUser.CreateCollection(sourceList)
            ' V30c→V23c
            Dim rtnDest As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
            ' Step two derives the V23 collection from the V30 one; this function copies no items
            ' itself.
            rtnDest = UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(oldObj)

            Return rtnDest

        End Function

        ''' <summary>
        ''' <para>データオブジェクト[UserAuth.CUser]を変換します。(コレクション単位)</para>
        ''' </summary>
        ''' <param name="sourceList">変換元データオブジェクト</param>
        ''' <param name="destList">変換済みデータオブジェクト</param>
        ''' <param name="intStartIndex">移送コレクション開始インデックス</param>
        ''' <returns>移送件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObject.CUserInfoCollection, _
                                              ByRef destList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' V40c→V30c
            Dim oldObj As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            ' The intermediate comes from the first stage's CreateCollection, the same call that
            ' CreateCollection above makes. So both public collection methods start from the same
            ' kind of V30 collection.
            oldObj = UnityToUnity.V401toV30.UserAuth.CUser.CreateCollection(sourceList)
            ' V30c→V23c
            Dim intRtn As Integer
            ' Only the second stage sees destList and intStartIndex. The count it returns is
            ' passed back unchanged, and destList is ByRef, so a replacement made by that stage
            ' reaches the caller.
            intRtn = UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(oldObj, destList, intStartIndex)

            Return intRtn

        End Function
        ''' <summary>
        ''' <para>データオブジェクト[UserAuth.CUserInfo]を変換します。</para>
        ''' </summary>
        ''' <param name="source">変換元データオブジェクト</param>
        ''' <param name="dest">変換済みデータオブジェクト</param>
        ''' <returns>変換済みデータオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObject.CUserInfo, _
                                           ByVal dest As v2.DataObjectV23.Device.UserAuth.CUserInfo) As v2.DataObjectV23.Device.UserAuth.CUserInfo

            '' V40c→V30c
            Dim oldObj As v3.DataObjectV30.Device.UserAuth.CUserInfo
            ' No V30 target is supplied, so the first stage decides which intermediate object to
            ' return.
            oldObj = UnityToUnity.V401toV30.UserAuth.CUser.ConvertItem(source, Nothing)

            '' V30c→V23c
            Dim rtnDest As v2.DataObjectV23.Device.UserAuth.CUserInfo
            ' Because dest is ByVal, a replacement object created by the second stage reaches the
            ' caller only through this return value.
            rtnDest = UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(oldObj, dest)

            Return rtnDest

        End Function
        ''' <summary>
        ''' <para>データオブジェクト[UserAuth.Parameter.CAuthUserSetting]を変換します。</para>
        ''' </summary>
        ''' <param name="source">変換元データオブジェクト</param>
        ''' <param name="dest">変換済みデータオブジェクト</param>
        ''' <returns>CAuthUserSetting</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObject.Parameter.CAuthUserSetting, _
                                        ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting) _
                                        As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting

            Dim oldObj As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            ' CType to the parameter's own type changes nothing at run time; the first stage gets
            ' Nothing as its target.
            oldObj = _
                UnityToUnity.V401toV30.UserAuth.CUser.ConvertAuthUserSetting(CType(source, DataObject.Parameter.CAuthUserSetting), Nothing)
            ' V30c→V23c
            Dim rtnDest As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
            ' The caller's ByRef dest is forwarded here, and the second stage's result is what
            ' gets returned.
            rtnDest = _
                UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(oldObj, dest)
            Return rtnDest

        End Function
        ''' <summary>
        ''' <para>データオブジェクト[UserAuth.Parameter.CTypeCounter]を変換するコンバーター</para>
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObject.Parameter.CTypeCounter, _
                                                ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As  _
                                                    v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

            Dim oldObj As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            ' Type counters take the same route as ConvertAuthUserSetting, with Nothing as the V30
            ' target.
            oldObj = _
                UnityToUnity.V401toV30.UserAuth.CUser.ConvertTypeCounter(CType(source, DataObject.Parameter.CTypeCounter), Nothing)
            ' V30c→V23c
            Dim rtnDest As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            ' The V23 counter comes from combining the intermediate with the caller's dest in the
            ' second stage.
            rtnDest = _
                UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(oldObj, dest)
            Return rtnDest

        End Function
        ''' <summary>
        ''' <para>データオブジェクト[UserAuth.Parameter.CSizeCounter]を変換するコンバーター</para>
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObject.Parameter.CSizeCounter, _
                                                ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As  _
                                                    v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

            Dim oldObj As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            ' Size counters repeat the pattern once more; only the types differ from
            ' ConvertTypeCounter.
            oldObj = _
                UnityToUnity.V401toV30.UserAuth.CUser.ConvertSizeCounter(CType(source, DataObject.Parameter.CSizeCounter), Nothing)
            ' V30c→V23c
            Dim rtnDest As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            ' The returned size counter is the V30→V23 stage's result, and dest is only passed
            ' through to it.
            rtnDest = _
                UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(oldObj, dest)
            Return rtnDest

        End Function
    End Class

End Namespace
