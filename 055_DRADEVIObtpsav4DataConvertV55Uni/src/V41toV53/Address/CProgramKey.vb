' Converts V41 program key entries to V53, either singly or for a whole collection, in source
' order and without filtering. Each entry is reset to defaults, filled by reflection-based
' property transfer, and then given its edit flag mapped through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V41toV53.Common

Namespace V41toV53.Address
    Public Class CProgramKey

#Region "Public Method"

        ''' <summary>
        ''' プログラムキーデータ変換処理
        ''' </summary>
        ''' <param name="sourceList">変換元データ</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function Convert(ByVal sourceList As DataObjectV41.Device.Address.CProgramKeyCollection) As DataObjectV53.Device.Address.CProgramKeyCollection

            Dim destList As New DataObjectV53.Device.Address.CProgramKeyCollection
            Dim analysis As DataObjectV41.Device.Address.CProgramKey
            For Each analysis In sourceList

                destList.Add(Convert(analysis))

            Next
            Return destList

        End Function

        ''' <summary>
        ''' プログラムキーデータ変換処理
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function Convert(ByVal source As DataObjectV41.Device.Address.CProgramKey) As DataObjectV53.Device.Address.CProgramKey

            Dim dest As New DataObjectV53.Device.Address.CProgramKey

            ' The order matters: defaults first, transfer second, EditFlag last. This way the
            ' mapped flag overrides any transferred value, and properties the transfer leaves
            ' alone keep their defaults.
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function
#End Region

    End Class
End Namespace
