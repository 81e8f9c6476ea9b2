' Converts abbreviation (shortcut) entries from V2 data objects to V401 data objects by passing
' each call, with the same arguments, to the V20-to-V401 converter of the V4.DataConvertV401
' library. Unlike the V34 converters, no intermediate version objects are built here, and the
' class keeps no state.
Namespace V20toV401.Address

    ''' <summary>
    ''' 略称（ショートカット）情報クラスのデータオブジェクトを提供します。
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' 略称オブジェクトのコレクションを返す。
        ''' </summary>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As V2.DataObject.Device.Address.CAbbrCollection) As V4.DataObjectV401.Device.Address.CAbbrCollection

            '--- V201->V401  ------------------------------------
            Return V4.DataConvertV401.UnityToUnity.V20toV401.Address.CAbbr.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' 略称コレクション
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V2.DataObject.Device.Address.CAbbrCollection, ByRef destList As V4.DataObjectV401.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' The returned integer and the handling of intStartIndex and destList come entirely
            ' from the V401 converter. This wrapper adds no checks or index arithmetic of its own.
            Return V4.DataConvertV401.UnityToUnity.V20toV401.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' 略称（ショートカット）オブジェクトを返す。
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As V2.DataObject.Device.Address.CAbbr, ByRef dest As V4.DataObjectV401.Device.Address.CAbbr) As V4.DataObjectV401.Device.Address.CAbbr
            '--- V201->V401  ------------------------------------
            Return V4.DataConvertV401.UnityToUnity.V20toV401.Address.CAbbr.ConvertItem(source, dest)
        End Function

    End Class

End Namespace
