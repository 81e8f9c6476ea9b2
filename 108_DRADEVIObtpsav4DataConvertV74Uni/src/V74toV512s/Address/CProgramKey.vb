' Maps V74 program key records to DataObjectV512s ones, one at a time or as a collection kept in
' source order. Each item gets SetDefault(True), is filled by CTransferByReflection.Transfer, and
' then gets an EditFlag mapped through Common.CCommon.GetEditFlag.
Imports DO512 = DRADEVIO.bt.psa.v4.DataObjectV512s
Imports DO69 = DRADEVIO.bt.psa.v4.DataObjectV74

Namespace V74toV512s.Address
    ''' <summary>
    ''' Converts program keys from V74 to V512s. Copying is by reflection.
    ''' </summary>
    Public Class CProgramKey

        ''' <summary>リストを変換する</summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <returns>変換後リスト</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DO69.Device.Address.CProgramKeyCollection) As DO512.Device.Address.CProgramKeyCollection

            Dim destList As DO512.Device.Address.CProgramKeyCollection = New DO512.Device.Address.CProgramKeyCollection

            For Each source As DO69.Device.Address.CProgramKey In sourceList
                ' Each entry goes through the item overload, so an empty source yields an empty
                ' collection.
                destList.Add(Convert(source))
            Next

            Return destList

        End Function

        ''' <summary>項目を変換する</summary>
        ''' <param name="source">変換元項目</param>
        ''' <returns>変換後項目</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DO69.Device.Address.CProgramKey) As DO512.Device.Address.CProgramKey

            Dim dest As DO512.Device.Address.CProgramKey
            dest = New DO512.Device.Address.CProgramKey()
            ' Defaults go in before the transfer, so members that Transfer does not set keep their
            ' default values.
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, dest)

            ' Assigned after the transfer, so the mapped flag replaces whatever Transfer wrote to
            ' EditFlag.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class
End Namespace
