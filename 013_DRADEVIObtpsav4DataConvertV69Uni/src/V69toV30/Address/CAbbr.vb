' Converts V69 abbreviated-address data to V30. CreateCollection, MoveCollection and ConvertItem
' go by way of V31, calling a V69toV31 converter and then a V31toV30 one. The two Convert
' overloads skip V31: they copy properties by reflection onto a defaulted V30 object and then map
' EditFlag separately.
Namespace V69toV30.Address
    ''' <summary>
    ''' 短縮宛先
    ''' </summary>
    Public Class CAbbr

#Region "短縮宛先"
        ''' <summary>
        ''' 短縮宛先リスト変換 V69⇒V30
        ''' </summary>
        ''' <param name="sourceList">短縮宛先リスト</param>
        ''' <returns>短縮宛先リスト</returns>
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV69.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection
            Dim _V31List As v3.DataObjectV31.Device.Address.CAbbrCollection = UnityToUnity.V69toV31.Address.CAbbr.CreateCollection(sourceList)
            Return v4.DataConvertV69.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(_V31List)
        End Function
        ''' <summary>
        ''' 短縮宛先リスト 全情報変換 V69⇒V30
        ''' </summary>
        ''' <param name="sourceList">移動元短縮宛先リスト</param>
        ''' <param name="destList">変換先短縮宛先リスト</param>
        ''' <param name="intStartIndex">移動元短縮宛先リストの変換開始インデックス</param>
        ''' <returns>移動元短縮宛先リストの最後に変換した短縮宛先の次のインデックス</returns>
        ''' <remarks>intStartIndex～移動元短縮宛先リスト.Count-1まで変換する</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV69.Device.Address.CAbbrCollection, ByRef destList As v3.DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' The entire source list is converted to V31 first, so intStartIndex counts positions
            ' in the V31 list and is applied only by the V31toV30 MoveCollection, whose return
            ' value is passed straight back.
            Dim _V31List As v3.DataObjectV31.Device.Address.CAbbrCollection = UnityToUnity.V69toV31.Address.CAbbr.CreateCollection(sourceList)
            Return v4.DataConvertV69.UnityToUnity.V31toV30.Address.CAbbr.MoveCollection(_V31List, destList, intStartIndex)
        End Function
        ''' <summary>
        ''' 短縮宛先 コピー V69⇒V30
        ''' </summary>
        ''' <param name="source">移動元短縮宛先</param>
        ''' <param name="dest">変換先短縮宛先</param>
        ''' <returns>変換先短縮宛先</returns>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV69.Device.Address.CAbbr, ByRef dest As v3.DataObjectV30.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr
            ' _V31Source is the same V69 object as source; the V31 copy is produced by the next
            ' call.
            Dim _V31Source As v4.DataObjectV69.Device.Address.CAbbr = source
            Dim val As v3.DataObjectV31.Device.Address.CAbbr = Nothing
            ' val is Nothing, so the V69toV31 step gets no existing destination, and the caller's
            ' ByRef dest reaches only the V31toV30 step.
            Dim _V31Dest As v3.DataObjectV31.Device.Address.CAbbr = UnityToUnity.V69toV31.Address.CAbbr.ConvertItem(_V31Source, val)
            Return v4.DataConvertV69.UnityToUnity.V31toV30.Address.CAbbr.ConvertItem(_V31Dest, dest)
        End Function
        ''' <summary>
        ''' 短縮宛先リスト変換 V69⇒V30
        ''' </summary>
        ''' <param name="sourceList">移動元短縮宛先リスト</param>
        ''' <returns>変換先短縮宛先リスト</returns>
        Public Shared Function Convert(ByVal sourceList As v4.DataObjectV69.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection
            Dim _result As New v3.DataObjectV30.Device.Address.CAbbrCollection()
            ' Each item goes through the single-item Convert below, and one result is added per
            ' source item; an empty list yields an empty collection, while Nothing as sourceList
            ' makes For Each throw a NullReferenceException.
            For Each _item As v4.DataObjectV69.Device.Address.CAbbr In sourceList
                _result.Add(Convert(_item))
            Next
            Return _result
        End Function
        ''' <summary>
        ''' 短縮宛先変換 V69⇒V30
        ''' </summary>
        ''' <param name="source">移動元短縮宛先</param>
        ''' <returns>変換先短縮宛先</returns>
        Public Shared Function Convert(ByVal source As v4.DataObjectV69.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr
            Dim _obj As Object
            Dim _result As New v3.DataObjectV30.Device.Address.CAbbr()
            ' Defaults are set first, so the reflective copy and the EditFlag assignment below
            ' take precedence for every property they write.
            _result.SetDefault(True)
            _obj = _result
            ' Transfer receives the instance through an Object variable, but the method returns
            ' _result, so the result is whatever Transfer wrote into that same instance.
            CTransferByReflection.Transfer(source, _obj)
            ' EditFlag is assigned after the transfer, so the value mapped by CCommon.GetEditFlag
            ' replaces whatever the reflective copy put there.
            _result.EditFlag = v4.DataConvertV69.UnityToUnity.V69toV30.Common.CCommon.GetEditFlag(source.EditFlag)
            Return _result
        End Function
#End Region
    End Class
End Namespace
