' Converts V55 program-key entries to V54 in three steps: default a new V54 object, copy matching
' members through CTransferByReflection, then set the version-mapped edit flag. The collection
' overload converts every entry in order with no filtering.
Namespace V55toV54.Address
    Public Class CProgramKey

        ''' <summary>コレクションのプログラムキー情報の変換
        ''' </summary>
        ''' <param name="sourceList">プログラムキー情報元モデル集合</param>
        ''' <returns>プログラムキー情報モデル集合</returns>
        Public Overloads Shared Function Convert(ByVal sourceList As DataObjectV55.Device.Address.CProgramKeyCollection) As DataObjectV54.Device.Address.CProgramKeyCollection
            Dim destList As New DataObjectV54.Device.Address.CProgramKeyCollection

            For Each source As DataObjectV55.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(source))
            Next source

            Return destList
        End Function

        ''' <summary>プログラムキー情報の変換
        ''' </summary>
        ''' <param name="source">プログラムキー情報元モデル集合</param>
        ''' <returns>プログラムキー情報モデル集合</returns>
        Public Overloads Shared Function Convert(ByVal source As DataObjectV55.Device.Address.CProgramKey) As DataObjectV54.Device.Address.CProgramKey
            Dim objDest As Object
            Dim dest As New DataObjectV54.Device.Address.CProgramKey

            dest.SetDefault(True)
            objDest = dest
            ' EditFlag is assigned after the transfer, so the value from CCommon.GetEditFlag is
            ' the one that remains.
            CTransferByReflection.Transfer(source, objDest)
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class
End Namespace
