' Converts V401 user-authentication settings and Active Directory domain entries to the V23 format
' by chaining two existing converters: V401→V30, then V30→V23. Both shared functions build an
' intermediate V30 object from the source alone and pass it straight to the second stage. No state
' is kept between calls, and the empty constructor never has to be called to use them.
Option Strict On
Imports DataObject = DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Namespace V401toV23.UserAuth
    ''' <summary>
    ''' <para>データ変換クラス[UserAuth.CAuthSetting]</para>
    ''' </summary>
    ''' <remarks>
    ''' <para>変換前後で型が異なる場合も含めてここで変換を行う。</para>
    ''' <para>ドメイン一覧は前バージョンと型が異なるため、リスト変換も含めてこのクラスに実装している。</para>
    ''' </remarks>
    Public Class CAuthSetting

        Public Sub New()
            'インスタンス不要
        End Sub

        ''' <summary>
        ''' <para>データオブジェクト[UserAuth.CAuthSetting]を変換します。(項目単位)</para>
        ''' </summary>
        ''' <param name="source">変換元データオブジェクト</param>
        ''' <param name="dest">変換済みデータオブジェクト</param>
        ''' <returns>CAuthSetting</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObject.CAuthSetting, _
                                           ByRef dest As v2.DataObjectV23.Device.UserAuth.CAuthSetting _
                                           ) As v2.DataObjectV23.Device.UserAuth.CAuthSetting

            ' Starts as Nothing, so the first stage gets no existing target object, and whatever
            ' it returns becomes the intermediate.
            Dim oldObj As v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing

            oldObj = UnityToUnity.V401toV30.UserAuth.CAuthSetting.ConvertItem(source, oldObj)
            Dim rtnDest As v2.DataObjectV23.Device.UserAuth.CAuthSetting
            ' The caller's dest goes only to the second stage, and the object that stage returns
            ' is what this function returns.
            rtnDest = UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(oldObj, dest)
            Return rtnDest

        End Function
        ''' <summary>
        ''' <para>データオブジェクト[UserAuth.Parameter.CActiveDirectoryDomainInfo]のリストを変換します。</para>
        ''' </summary>
        ''' <param name="source">変換元データオブジェクト(Of[UserAuth.Parameter.CActiveDirectoryDomainInfo])</param>
        ''' <returns>v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As v4.DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                           ) As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' V40c→V30c
            Dim oldObj As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' A single domain entry takes the same two stages as ConvertItem, but no target object
            ' is supplied to either stage.
            oldObj = UnityToUnity.V401toV30.UserAuth.CAuthSetting.ConvertList(source)
            ' V30c→V23c
            Dim rtnDest As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            rtnDest = UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(oldObj)
            Return rtnDest
        End Function
    End Class
End Namespace
