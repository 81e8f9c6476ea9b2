' Converts user-authentication settings and Active Directory domain information from V20 to V30
' objects through the V23 form. Both functions call the V20toV23 converter with Nothing as its
' destination. They then pass the V23 result and the caller's dest to the V23toV30 converter and
' return what it gives.
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V20toV30.UserAuth
Imports SrcV20 = DRADEVIO.bt.psa.v2.DataObject
Imports MidV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DstV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports ConvToV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports ConvToV30 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30

Namespace V20toV30.UserAuth
    Public Class CAuthSetting

#Region " Shared メソッド一覧 "

        ''' <summary>
        ''' 認証設定リストの変換
        ''' </summary>
        ''' <param name="source">変換元のデータオブジェクト</param>
        ''' <param name="dest">変換先のデータオブジェクト</param>
        ''' <returns>変換先のデータオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As SrcV20.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DstV30.Device.UserAuth.CAuthSetting) As DstV30.Device.UserAuth.CAuthSetting

            ' The V23 authentication settings exist only between the two steps; the caller's dest
            ' is used by the second step alone.
            Dim convV23 As MidV23.Device.UserAuth.CAuthSetting = ConvToV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
            Return ConvToV30.UserAuth.CAuthSetting.ConvertItem(convV23, dest)

        End Function

        ''' <summary>
        ''' Active Directoryドメイン情報の変換
        ''' </summary>
        ''' <param name="source">変換元のデータオブジェクト</param>
        ''' <param name="dest">変換先のデータオブジェクト</param>
        ''' <returns>変換先のデータオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As SrcV20.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DstV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DstV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Despite its name, this function takes a single domain-info object and a destination,
            ' matching the ConvertList of both converters it calls.
            Dim convV23 As MidV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = ConvToV23.UserAuth.CAuthSetting.ConvertList(source, Nothing)
            Return ConvToV30.UserAuth.CAuthSetting.ConvertList(convV23, dest)

        End Function

#End Region

    End Class

End Namespace
