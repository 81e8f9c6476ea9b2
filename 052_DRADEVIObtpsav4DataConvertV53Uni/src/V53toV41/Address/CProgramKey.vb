' Builds V41 program keys from V53 ones. The collection overload creates a new collection and
' converts each element in order. Each item gets defaults first, then a reflection-based copy from
' the source, and finally a translated edit flag.
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.Common
Namespace V53toV41.Address
Public Class CProgramKey

    ''' <summary>
    ''' Collectionを変換します
    ''' </summary>
    ''' <param name="sourceList">移行元データ</param>
    ''' <returns>変換操作後のCollection(新規)</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CProgramKeyCollection) As DataObjectV41.Device.Address.CProgramKeyCollection

        Dim list As New DataObjectV41.Device.Address.CProgramKeyCollection

        For Each source As DataObjectV53.Device.Address.CProgramKey In sourceList
            list.Add(CProgramKey.Convert(source))
        Next

        Return list
    End Function

    ''' <summary>
    ''' 1項目分の変換を行います
    ''' </summary>
    ''' <param name="source">元データ</param>
    ''' <returns>移行先項目</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CProgramKey) As DataObjectV41.Device.Address.CProgramKey

        Dim dest As New DataObjectV41.Device.Address.CProgramKey

        dest.SetDefault(True)

        ' This runs after SetDefault, so whatever Transfer assigns replaces the defaults.
        CTransferByReflection.Transfer(source, CObj(dest))

        ' This comes after Transfer, so the translated flag replaces any value the reflection copy
        ' left in EditFlag.
        dest.EditFlag = DataConvertV53.UnityToUnity.V53toV41.Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function
End Class
End Namespace
