' Wraps the V30 library's V23-to-V30 abbreviated-address converter. Each method passes its
' arguments unchanged to the method of the same name there and returns that result, so this code
' adds no conversion logic of its own.
Namespace V23toV30.Address

''' <summary>
''' 短縮宛先関連データの変換クラス。
''' </summary>
Public Class CAbbr
    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection
        Dim ret As v3.DataObjectV30.Device.Address.CAbbrCollection = v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
        Return ret
    End Function
    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As v3.DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        ' intStartIndex and the ByRef destList go straight to the library; the returned integer is
        ' its result unchanged.
        Dim ret As Integer = v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        Return ret
    End Function
    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As v3.DataObjectV30.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr
        Dim ret As v3.DataObjectV30.Device.Address.CAbbr = v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, dest)
        Return ret
    End Function

End Class
End Namespace
