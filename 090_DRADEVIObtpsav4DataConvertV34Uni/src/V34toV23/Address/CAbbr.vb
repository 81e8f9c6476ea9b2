Option Strict On
Option Explicit On 

Namespace V34toV23.Address

    ''' <summary>
    ''' 登録名テーブルデータ(v2.3)へのマッピングクラス
    ''' </summary>
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.Address.CAbbrCollection) _
        As v2.DataObjectV23.Device.Address.CAbbrCollection
            Dim v30 As v3.DataObjectV30.Device.Address.CAbbrCollection
            v30 = V34toV30.Address.CAbbr.CreateCollection(sourceList)

            CreateCollection = V30toV23.Address.CAbbr.CreateCollection(v30)
        End Function
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV34.Device.Address.CAbbrCollection, ByRef destList As v2.DataObjectV23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) _
        As Integer
            Dim v30 As v3.DataObjectV30.Device.Address.CAbbrCollection
            v30 = V34toV30.Address.CAbbr.CreateCollection(sourceList)
            ' The source is first converted into a new V3.0 collection. Only the V3.0 to V2.3 step
            ' receives destList and intStartIndex, and its Integer result is returned unchanged.
            MoveCollection = V30toV23.Address.CAbbr.MoveCollection(v30, destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.Address.CAbbr, ByRef dest As v2.DataObjectV23.Device.Address.CAbbr) _
        As v2.DataObjectV23.Device.Address.CAbbr
            Dim v30 As v3.DataObjectV30.Device.Address.CAbbr
            ' Nothing is passed to the first hop, so only the second hop sees the caller's dest,
            ' which it gets by reference.
            v30 = V34toV30.Address.CAbbr.ConvertItem(source, Nothing)

            ConvertItem = V30toV23.Address.CAbbr.ConvertItem(v30, dest)
        End Function

    End Class
End Namespace
