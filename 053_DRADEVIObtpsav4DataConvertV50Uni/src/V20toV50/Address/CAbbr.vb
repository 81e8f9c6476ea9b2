' Converts address abbreviation entries and collections from the 2.0 data objects to the 5.0 ones.
' It runs them through three converters in a fixed sequence: 2.0 to 2.3, then 2.3 to 3.0, then 3.0
' to 5.0. Each method keeps the 2.3 and 3.0 intermediates in locals only, and the class holds no
' state between calls.
Option Strict On
Option Explicit On
Imports Microsoft.VisualBasic
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Namespace V20toV50.Address
    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV2.Device.Address.CAbbrCollection) As DataObjectV50.Device.Address.CAbbrCollection
            '2.0から2.3へ変換
            Dim dataV23 As DataObjectV23.Device.Address.CAbbrCollection
            dataV23 = DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)
            '2.3から3.0へ変換
            Dim dataV30 As DataObjectV30.Device.Address.CAbbrCollection
            dataV30 = DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(dataV23)
            '3.0から5.0へ変換
            Dim dataV50 As DataObjectV50.Device.Address.CAbbrCollection
            dataV50 = DataConvertV50.UnityToUnity.V30toV50.Address.CAbbr.CreateCollection(dataV30)

            Return dataV50
        End Function
        ''' <summary>
        ''' Both intermediate stages rebuild the whole collection through CreateCollection, and only
        ''' the last step uses MoveCollection. The caller's destination list and start index are
        ''' therefore seen by the 3.0-to-5.0 converter alone, and its integer result is returned as
        ''' is.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV2.Device.Address.CAbbrCollection, _
                                              ByRef destList As DataObjectV50.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            '2.0から2.3へ変換
            Dim dataV23 As DataObjectV23.Device.Address.CAbbrCollection
            dataV23 = DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)
            '2.3から3.0へ変換
            Dim dataV30 As DataObjectV30.Device.Address.CAbbrCollection
            dataV30 = DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(dataV23)
            Return DataConvertV50.UnityToUnity.V30toV50.Address.CAbbr.MoveCollection(dataV30, destList, intStartIndex)
        End Function
        Public Shared Function ConvertItem(ByVal source As DataObjectV2.Device.Address.CAbbr, _
                                           ByRef dest As DataObjectV50.Device.Address.CAbbr) _
                                           As DataObjectV50.Device.Address.CAbbr
            '2.0から2.3へ変換
            Dim dataV23 As DataObjectV23.Device.Address.CAbbr = Nothing
            ' The 2.3 and 3.0 placeholders start as Nothing and are replaced by each stage's
            ' return value. What feeds the next stage is a stage's result, not its destination
            ' argument.
            dataV23 = DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, dataV23)
            '2.3から3.0へ変換
            Dim dataV30 As DataObjectV30.Device.Address.CAbbr = Nothing
            dataV30 = DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(dataV23, dataV30)
            Return DataConvertV50.UnityToUnity.V30toV50.Address.CAbbr.ConvertItem(dataV30, dest)
        End Function
    End Class
End Namespace
