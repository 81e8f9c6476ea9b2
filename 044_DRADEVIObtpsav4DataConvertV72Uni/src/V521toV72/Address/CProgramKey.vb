' Converts V521 program-key entries into V72 entries, one at a time or as a collection handled
' entry by entry in source order. Each entry starts from V72 defaults and is filled by
' CTransferByReflection. It then gets its edit flag from Common.CCommon.GetEditFlag, so the flag
' set after the transfer is the one kept.
Imports VOLD = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address
Imports NEWD = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address

Namespace V521toV72.Address

    Public Class CProgramKey

        ''' <summary>
        ''' コレクションの変換
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As VOLD.CProgramKeyCollection) As NEWD.CProgramKeyCollection

            Dim destList As New NEWD.CProgramKeyCollection

            For Each source As VOLD.CProgramKey In sourceList
                destList.Add(Convert(source))
            Next

            Return destList

        End Function

        ''' <summary>
        ''' 変換実装
        ''' </summary>
        ''' <param name="source">変換対象</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As VOLD.CProgramKey) As NEWD.CProgramKey

            Dim dest As New NEWD.CProgramKey
            dest.SetDefault(True)

            ' Defaults are set first, so the values transferred here replace them.
            CTransferByReflection.Transfer(source, CObj(dest))

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class

End Namespace
