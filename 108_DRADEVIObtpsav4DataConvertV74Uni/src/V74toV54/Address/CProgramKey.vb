Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV54.Common
Namespace V74toV54.Address
''' <summary>
''' Converts program keys from the V74 format to V54.
''' </summary>
Public Class CProgramKey

    ''' <summary>
    ''' コレクションコピー
    ''' </summary>
    ''' <param name="sourceList">変換元のコレクション</param>
    ''' <returns>コピー後のコレクション</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As DataObjectV74.Device.Address.CProgramKeyCollection) As DataObjectV54.Device.Address.CProgramKeyCollection

        Dim result As New DataObjectV54.Device.Address.CProgramKeyCollection

        For Each data As DataObjectV74.Device.Address.CProgramKey In sourceList
            result.Add(Convert(data))
        Next

        Return result

    End Function

    ''' <summary>
    ''' 単一コピー
    ''' </summary>
    ''' <param name="source">変換元のオブジェクト</param>
    ''' <returns>変換後のオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As DataObjectV74.Device.Address.CProgramKey) As DataObjectV54.Device.Address.CProgramKey

        Dim result As New DataObjectV54.Device.Address.CProgramKey
        result.SetDefault(True)

        ' Transfer runs after SetDefault, so only the properties it fills override the defaults.
        CTransferByReflection.Transfer(source, CObj(result))

        ' EditFlag is set last so the mapped value wins over whatever Transfer wrote.
        result.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return result

    End Function

End Class
End Namespace
