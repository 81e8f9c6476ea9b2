' Converts address abbreviation entries from the V66 model to V30 in two ways. CreateCollection,
' MoveCollection and ConvertItem go through V31 using the V66-to-V31 and V31-to-V30 converters.
' The Convert overloads map directly: they copy matching properties by reflection onto a defaulted
' V30 object and then translate the edit flag.
Imports CCommonV30 = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV30.Common.CCommon

Namespace V66toV30.Address
Public Class CAbbr

    '略称クラスコレクションを変換し、コレクションを作成する
    Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV66.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection
        Dim V31List As v3.DataObjectV31.Device.Address.CAbbrCollection = DataConvertV66.UnityToUnity.V66toV31.Address.CAbbr.CreateCollection(sourceList)
        Dim v30List As v3.DataObjectV30.Device.Address.CAbbrCollection = DataConvertV66.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(V31List)
        Return v30List
    End Function

    '他のコレクションの指定位置に要素を追加する
    Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV66.Device.Address.CAbbrCollection, ByRef destList As v3.DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

        ' Only the V66-to-V31 step is done here. The V31-to-V30 MoveCollection performs the
        ' insertion into destList and decides the return code.
        Dim v31List As v3.DataObjectV31.Device.Address.CAbbrCollection = DataConvertV66.UnityToUnity.V66toV31.Address.CAbbr.CreateCollection(sourceList)
        Return DataConvertV66.UnityToUnity.V31toV30.Address.CAbbr.MoveCollection(v31List, destList, intStartIndex)

    End Function

    '略称クラス(Single)を変換する
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV66.Device.Address.CAbbr, ByRef dest As v3.DataObjectV30.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr
        Dim v31 As v3.DataObjectV31.Device.Address.CAbbr
        ' The V31 intermediate is always new. The caller's dest is passed ByRef to the last stage
        ' only.
        v31 = DataConvertV66.UnityToUnity.V66toV31.Address.CAbbr.ConvertItem(source, Nothing)
        Return DataConvertV66.UnityToUnity.V31toV30.Address.CAbbr.ConvertItem(v31, dest)
    End Function

    '----------------------------------------------------------------------
    '機能：	クラスの複製（コレクション）
    '入力：	v4.DataObjectV66.Device.Address.CAbbrCollection
    '出力：	v3.DataObjectV30.Device.Address.CAbbrCollection
    '----------------------------------------------------------------------
    Public Shared Function Convert(ByVal sourceList As v4.DataObjectV66.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection

        Dim destList As New v3.DataObjectV30.Device.Address.CAbbrCollection
        Dim source As v4.DataObjectV66.Device.Address.CAbbr

        ' Each element goes through the single-item Convert, so source order is kept and an empty
        ' source yields an empty collection.
        For Each source In sourceList
            destList.Add(Convert(source))
        Next

        Return destList

    End Function

    '----------------------------------------------------------------------
    '機能：	クラスの複製（シングル）
    '入力：	v4.DataObjectV66.Device.Address.CAbbr
    '出力：	v3.DataObjectV30.Device.Address.CAbbr
    '----------------------------------------------------------------------
    Public Shared Function Convert(ByVal source As v4.DataObjectV66.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr

        Dim dest As New v3.DataObjectV30.Device.Address.CAbbr
        ' Defaults are set first so that any V30 property the reflection copy does not fill keeps
        ' its default value.
        dest.SetDefault(True)
        ' Transfer receives dest through an Object variable. The lines below keep using dest, so
        ' only changes made to that same instance reach the result.
        Dim destTmp As Object = dest
        CTransferByReflection.Transfer(source, destTmp)

        ' The edit flag is set after the copy, so the value translated by GetEditFlag replaces
        ' whatever the reflection copy wrote.
        dest.EditFlag = CCommonV30.GetEditFlag(source.EditFlag)
        Return dest

    End Function

End Class
End Namespace
