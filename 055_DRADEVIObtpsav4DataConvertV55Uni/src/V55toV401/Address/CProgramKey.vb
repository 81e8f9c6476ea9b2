' Converts v5.5 program keys into v4.01 program keys, either singly or as a collection converted
' element by element in source order. Each key is given defaults with SetDefault(True), filled
' through CTransferByReflection.Transfer, and then given the edit flag mapped by
' CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter
Namespace V55toV401.Address
    Public Class CProgramKey

#Region "メソッド・関数"
        ''' <summary>
        ''' プログラムキー(旧コラボノード アドレス設定用)
        ''' </summary>
        ''' <param name="sourceList">v5.5の変換元プログラムキーコレクション</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV55.Device.Address.CProgramKeyCollection) As DataObjectV401.Device.Address.CProgramKeyCollection
            ' An empty source gives an empty collection, and no entry is skipped.
            Dim returnValue = New DataObjectV401.Device.Address.CProgramKeyCollection()

            Dim programKey As DataObjectV55.Device.Address.CProgramKey

            For Each programKey In sourceList

                returnValue.Add(Convert(programKey))

            Next

            Return returnValue
        End Function


        ''' <summary>
        ''' プログラムキー(旧コラボノード アドレス設定用)
        ''' </summary>
        ''' <param name="source">v5.5の変換元プログラムキー</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV55.Device.Address.CProgramKey) As DataObjectV401.Device.Address.CProgramKey
            Dim returnValue = New DataObjectV401.Device.Address.CProgramKey()
            returnValue.SetDefault(True)

            ' 設定
            CTransferByReflection.Transfer(source, CObj(returnValue))

            ' The flag is set after Transfer so the mapped value is final. The v5.5 and v4.01
            ' edit-flag enums are separate types, so the value goes through GetEditFlag.
            returnValue.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return returnValue
        End Function
#End Region
    End Class
End Namespace
