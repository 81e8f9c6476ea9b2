' Converts V52 program-key entries to V72, creating one new object per source entry in the same
' order. Each object gets SetDefault(True), then the reflection-based transfer from the source,
' and last the mapped edit flag, the same sequence used by CAbbr.Convert.
Imports DRADEVIO.bt.psa.v4

Namespace V52toV72.Address
    Public Class CProgramKey
#Region "Convert"
        ''' <summary>
        ''' Copy Collection element;  sourceList ==> destList
        ''' </summary>
        ''' <param name="sourceList">Original List</param>
        ''' <returns>DestinationList</returns>
        Public Shared Function Convert(ByVal sourceList As DataObjectV52.Device.Address.CProgramKeyCollection) As DataObjectV72.Device.Address.CProgramKeyCollection
            Dim destList As New DataObjectV72.Device.Address.CProgramKeyCollection

            For Each org As DataObjectV52.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(org))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Copy Collection element;  sourceList ==> destList
        ''' </summary>
        ''' <param name="source">Original List</param>
        ''' <returns>DestinationList</returns>
        Public Shared Function Convert(ByVal source As DataObjectV52.Device.Address.CProgramKey) As DataObjectV72.Device.Address.CProgramKey
            Dim dest As New DataObjectV72.Device.Address.CProgramKey

            ' Defaults come first so the later copy and the EditFlag assignment overwrite them;
            ' the flag is assigned last so its mapped value is what remains.
            dest.SetDefault(True)

            '同一階層項目の自動コピー
            CTransferByReflection.Transfer(source, CType(dest, Object))

            '要編集項目の手動コピー
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
#End Region
    End Class
End Namespace
