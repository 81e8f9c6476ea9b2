' Converts V41 program key entries into V55 ones. Each item gets a new V55 object with default
' values, then same-named properties are copied by reflection and EditFlag is mapped through
' CCommon.GetEditFlag. The collection overload does this for every source item with no filtering.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common

Namespace V41toV55.Address
Public Class CProgramKey

    ''' <summary>
    ''' Version41から55への情報の変換
    ''' 全プロパティを複製
    ''' </summary>
    ''' <param name="source">複製元Collection</param>
    ''' <returns>複製先Collection</returns>
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CProgramKeyCollection

        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CProgramKeyCollection
        For Each source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CProgramKey In sourceList
            destList.Add(Convert(source))
        Next
        Return destList

    End Function

    ''' <summary>
    ''' Version41から55への情報の変換
    ''' 全プロパティを複製
    ''' </summary>
    ''' <param name="source">複製元単体</param>
    ''' <returns>複製先単体</returns>
    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CProgramKey

        ' SetDefault runs before Transfer, so values copied by reflection take precedence over the
        ' ones it sets. The EditFlag assignment that follows replaces anything Transfer copied
        ' under that name.
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CProgramKey

        'デフォルト値を設定
        dest.SetDefault(True)

        'PropertyNameが同じもの全てを複製
        CTransferByReflection.Transfer(source, CType(dest, Object))

        'EditFlagを設定
        dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V41toV55.Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function

End Class
End Namespace
