' Converts V67 abbreviation entries and lists to V30 in two ways. CreateCollection, MoveCollection
' and ConvertItem go through V31, first V67 to V31 and then V31 to V30, and they give the caller's
' destination only to the second step. The two Convert overloads instead copy properties by
' reflection into a new V30 object and remap the edit flag. The list overload calls the item
' overload once per entry.
Imports DRADEVIO.bt.psa.v3


Namespace V67toV30.Address
    Public Class CAbbr

        '-----------------------------------------------------------------------
        '　機能:ǱǵΪеţǵΪз݂ΪДгΪ
        '　引数:    なし
        '　戻値:    Дгţ
        '-----------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV67.Device.Address.CAbbrCollection) As DataObjectV30.Device.Address.CAbbrCollection

            ' The whole V67 list becomes a V31 collection before the V31-to-V30 step builds the
            ' result.
            Dim dest As DataObjectV31.Device.Address.CAbbrCollection = DataConvertV67.UnityToUnity.V67toV31.Address.CAbbr.CreateCollection(sourceList)
            Return DataConvertV67.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(dest)
        End Function

        '-----------------------------------------------------------------------
        '　機能:ΪеΪ̧Ǯ̪ опоָ
        '　引数:    [IN]  sourceList :
        '           [OUT] destList   :
        '           [IN]  intStartIndex       :ʹХǹ󼮸߸ָ
        '　戻値:    дάӺǹ󼮸߸ָ
        '-----------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV67.Device.Address.CAbbrCollection _
                                              , ByRef destList As DataObjectV30.Device.Address.CAbbrCollection _
                                              , ByVal intStartIndex As Integer) As Integer
            ' Every source entry is converted to V31 first; only the V31-to-V30 step moves entries
            ' into destList from intStartIndex and supplies the returned integer.
            Dim dest As DataObjectV31.Device.Address.CAbbrCollection = DataConvertV67.UnityToUnity.V67toV31.Address.CAbbr.CreateCollection(sourceList)
            Return DataConvertV67.UnityToUnity.V31toV30.Address.CAbbr.MoveCollection(dest, destList, intStartIndex)
        End Function

        '-----------------------------------------------------------------------
        '　機能:ΪȡǱǵ̪
        '　引数:    source: ȡ󼮸߸ָ̫
        '           dest:󼮸߸ָõ̫
        '　戻値:    дάӺ󼮸߸ָ̪õ̫
        '-----------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV67.Device.Address.CAbbr, ByRef dest As DataObjectV30.Device.Address.CAbbr) As DataObjectV30.Device.Address.CAbbr
            Dim temp1 As DataObjectV67.Device.Address.CAbbr = source
            Dim temp As DataObjectV31.Device.Address.CAbbr = Nothing
            ' The intermediate V31 item starts as Nothing, and the first stage's return value, not
            ' temp, feeds the second stage.
            Dim temp2 As DataObjectV31.Device.Address.CAbbr = DataConvertV67.UnityToUnity.V67toV31.Address.CAbbr.ConvertItem(temp1, temp)
            ' dest is ByRef, so what the second stage stores there is visible to the caller as
            ' well as returned.
            Return DataConvertV67.UnityToUnity.V31toV30.Address.CAbbr.ConvertItem(temp2, dest)
        End Function

        '-----------------------------------------------------------------------
        '　機能:ȡǵгΪ
        '　引数:    sourceList::
        '　戻値:    дָ
        '-----------------------------------------------------------------------
        Public Shared Function Convert(ByVal sourceList As DataObjectV67.Device.Address.CAbbrCollection) As DataObjectV30.Device.Address.CAbbrCollection
            Dim dest As New DataObjectV30.Device.Address.CAbbrCollection
            ' Items are converted one at a time in source order; an empty list gives an empty
            ' collection, and a Nothing list fails at the For Each.
            For Each source As DataObjectV67.Device.Address.CAbbr In sourceList
                dest.Add(CAbbr.Convert(source))
            Next
            Return dest
        End Function

        '-----------------------------------------------------------------------
        '　機能:ȡǵǻ
        '　引数:    source: Ȫָ
        '　戻値:    дάӺֵξָ
        '-----------------------------------------------------------------------
        Public Shared Function Convert(ByVal source As DataObjectV67.Device.Address.CAbbr) As DataObjectV30.Device.Address.CAbbr
            Dim dest As New DataObjectV30.Device.Address.CAbbr
            ' Defaults are set before the copy so that any member the reflection transfer does not
            ' fill keeps its default value.
            dest.SetDefault(True)
            Dim temp As Object = dest
            Call CTransferByReflection.Transfer(source, temp)
            ' Runs after the transfer, so the mapped edit flag replaces any value copied into
            ' EditFlag.
            dest.EditFlag = DataConvertV67.UnityToUnity.V67toV30.Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function


    End Class
End Namespace
