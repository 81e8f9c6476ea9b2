' Converts V51 program key entries to V53, singly or as a collection in source order. Each entry
' starts from V53 defaults and receives every same-named property through
' CTransferByReflection.Transfer. Its EditFlag is then mapped through CCommon.GetEditFlag instead
' of copied.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.Parameter

Namespace V51toV53.Address
    Public Class CProgramKey


#Region "20100303 追加"
        ''' <summary>
        ''' 継承元から１つ上のバージョンのオブジェクトを作る
        ''' </summary>
        ''' <param name="sourceList">継承元のバージョンのコレクション</param>
        ''' <returns>１つ上のバージョンのコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV51.Device.Address.CProgramKeyCollection) As DataObjectV53.Device.Address.CProgramKeyCollection

            Dim dest As New DataObjectV53.Device.Address.CProgramKeyCollection

            For Each source As DataObjectV51.Device.Address.CProgramKey In sourceList
                ' Every source entry is converted and added; none is filtered out.
                dest.Add(Convert(source))
            Next

            Return dest
        End Function

        ''' <summary>
        ''' 継承元から１つ上のバージョンのオブジェクトを作る
        ''' </summary>
        ''' <param name="source">継承元のバージョンのオブジェクト</param>
        ''' <returns>１つ上のバージョンのオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV51.Device.Address.CProgramKey) As DataObjectV53.Device.Address.CProgramKey
            Dim dest As New DataObjectV53.Device.Address.CProgramKey
            ' Defaults go in before the reflection transfer, so properties it does not match keep
            ' them. The mapped EditFlag is assigned last so it replaces any transferred value.
            dest.SetDefault(True)

            ' プロパティと項目名が一致しているもの
            CTransferByReflection.Transfer(source, dest)
            ' 一致しないもの独自に加工して値を取得する
            dest.EditFlag = DataConvertV55.UnityToUnity.V51toV53.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

#End Region

    End Class
End Namespace
