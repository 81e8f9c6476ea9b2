' Converts V65 program key entries, singly or as a collection, to V30 by way of V31 objects, using
' the V65toV31 converter and then the V31toV30 converter.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v3
Namespace V65toV30.Address
    Public Class CProgramKey
        ''' <summary>
        ''' プログラムキー データコンバート(Convertメソッド)
        ''' </summary>
        ''' <param name="sourceList">入力(3.1)</param>
        ''' <returns>出力(3.0)</returns>
        ''' <remarks>トラック情報はなし</remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV65.Device.Address.CProgramKeyCollection) As DataObjectV30.Device.Address.CProgramKeyCollection
            Dim destList As New DataObjectV31.Device.Address.CProgramKeyCollection()

            'ProgramKey
            destList = V65toV31.Address.CProgramKey.Convert(sourceList)
            Return V31toV30.Address.CProgramKey.Convert(destList)

        End Function
        ''' <summary>
        ''' プログラムキーデータコンバート
        ''' </summary>
        ''' <param name="source">入力(3.1)</param>
        ''' <returns>出力(3.0)</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV65.Device.Address.CProgramKey) As DataObjectV30.Device.Address.CProgramKey
            Dim dest3_1 As DataObjectV31.Device.Address.CProgramKey
            'GroupAbbr
            dest3_1 = V65toV31.Address.CProgramKey.Convert(source)
            Return V31toV30.Address.CProgramKey.Convert(dest3_1)
        End Function
    End Class
End Namespace
