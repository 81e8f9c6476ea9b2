' Converts short-key entries from V401 to V74 data objects, either singly or for a whole
' collection, keeping the source order. Each item starts from defaults, then has members copied by
' reflection, and last gets its edit flag mapped between the two versions' enums.
Namespace V401toV74.Address

    ''' <summary>
    ''' 短縮キー変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CProgramKey

        ''' <summary>
        ''' 代入関数
        ''' </summary>
        ''' <param name="sourceList">変換元短縮キーリスト</param>
        ''' <returns>変換後短縮キーリスト</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV401.Device.Address.CProgramKeyCollection) As DataObjectV74.Device.Address.CProgramKeyCollection
            Dim destList As DataObjectV74.Device.Address.CProgramKeyCollection

            destList = New DataObjectV74.Device.Address.CProgramKeyCollection()

            For Each sourceSubItem As DataObjectV401.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(sourceSubItem))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' 代入関数
        ''' </summary>
        ''' <param name="source">変換元短縮キー</param>
        ''' <returns>変換後短縮キー</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV401.Device.Address.CProgramKey) As DataObjectV74.Device.Address.CProgramKey
            Dim dest As DataObjectV74.Device.Address.CProgramKey

            dest = New DataObjectV74.Device.Address.CProgramKey

            dest.SetDefault(True)
            ' The reflection copy runs after SetDefault, so whatever it writes overrides the
            ' defaults.
            CTransferByReflection.Transfer(source, CType(dest, Object))
            ' Set after the transfer so that the mapped V74 flag is the value that remains.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class
End Namespace
