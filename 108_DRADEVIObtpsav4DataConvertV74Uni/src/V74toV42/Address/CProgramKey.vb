Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV42.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.Parameter

Namespace V74toV42.Address
''' <summary>
''' Converts V74 program keys to V42. No item is filtered, so output count and order match the
''' source.
''' </summary>
Public Class CProgramKey
    ''' <summary>
    ''' リストの変換
    ''' </summary>
    ''' <param name="sourceList">変換元リスト</param>
    ''' <returns>変換先リスト</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As DataObjectV74.Device.Address.CProgramKeyCollection) As DataObjectV42.Device.Address.CProgramKeyCollection
        Dim temp As New DataObjectV42.Device.Address.CProgramKeyCollection

        For Each source As DataObjectV74.Device.Address.CProgramKey In sourceList
            temp.Add(Convert(source))
        Next

        Return temp
    End Function

    ''' <summary>
    ''' 単一項目の変換
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <returns>変換先オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As DataObjectV74.Device.Address.CProgramKey) As DataObjectV42.Device.Address.CProgramKey
        Dim temp As New DataObjectV42.Device.Address.CProgramKey
        ' Defaults are set before the reflective transfer so that transferred values win. The edit
        ' flag is then overwritten with its V42 translation.
        temp.SetDefault(True)

        CTransferByReflection.Transfer(source, CObj(temp))
        temp.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return temp
    End Function
End Class
End Namespace
