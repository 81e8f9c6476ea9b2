' Converts program-key entries from V55 to V51 data objects, either a whole collection or one
' entry, using the reflection copy rather than field-by-field mapping.
Namespace V55toV51.Address
    ''' <summary>
    ''' クラス変換抽象クラス
    ''' </summary>
    Public Class CProgramKey
        ''' <summary>
        ''' DataObject〜リスト変換関数
        ''' </summary>
        ''' <param name = "sourceList">変換前DataObjectコレクション</param>
        ''' <returns>変換後DataObjectコレクション</returns>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CProgramKeyCollection

            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CProgramKeyCollection()
            For Each source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CProgramKey In sourceList
                ' Each entry is converted unconditionally, so the output count and order match the
                ' source.
                destList.Add(CProgramKey.Convert(source))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' リスト〜DataObject変換関数
        ''' </summary>
        ''' <param name = "sourceList">変換前（情報）</param>
        ''' <param name = "e">変換後（情報）</param>
        ''' <returns>DataObject</returns>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CProgramKey
            Dim dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CProgramKey
            dest = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CProgramKey()
            ' The order matters here. SetDefault fills the V51 entry first, and Transfer then
            ' writes over it from the source. EditFlag is set last so that the GetEditFlag mapping
            ' is final, whatever Transfer wrote to it.
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV51.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class

End Namespace
