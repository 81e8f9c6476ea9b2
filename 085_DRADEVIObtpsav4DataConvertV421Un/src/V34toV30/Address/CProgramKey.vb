' Converts program key entries, as a list or singly, from V34 to V30 through a V31 intermediate.
' V34toV31 converts first, and V31toV30 turns that result into what is returned.
Namespace V34toV30.Address
    Public Class CProgramKey

#Region "プログラムキーコレクション変換"

        ''' <summary>
        ''' プログラムダイヤル一覧オブジェクトをVersion3.0に変換する
        ''' </summary>
        ''' <param name="sourceList">変換元プログラムダイヤルコレクション</param>
        ''' <returns>変換先プログラムダイヤルコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As v4.DataObjectV34.Device.Address.CProgramKeyCollection) As v3.DataObjectV30.Device.Address.CProgramKeyCollection
            Dim oDestList As New v3.DataObjectV31.Device.Address.CProgramKeyCollection
            ' The list returned by V34toV31 is what is passed on to the second step.
            oDestList = V34toV31.Address.CProgramKey.Convert(sourceList)
            Return V31toV30.Address.CProgramKey.Convert(oDestList)
        End Function

#End Region

#Region "単一プログラムキー変換"

        ''' <summary>
        ''' プログラムダイヤルアイテムをVersion3.0に変換する
        ''' </summary>
        ''' <param name="source">変換元プログラムダイヤルアイテム</param>
        ''' <returns>変換先プログラムダイヤルアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As v4.DataObjectV34.Device.Address.CProgramKey) As v3.DataObjectV30.Device.Address.CProgramKey
            Dim oDestItem As v3.DataObjectV31.Device.Address.CProgramKey
            ' A single item takes the same route, with the V31 item as the only link between the
            ' two steps.
            oDestItem = V34toV31.Address.CProgramKey.Convert(source)
            Return V31toV30.Address.CProgramKey.Convert(oDestItem)
        End Function

#End Region
    End Class
End Namespace
