' Converts V64 program keys into V74 program keys one by one, with no filtering, so the output
' matches the input in count and order. Each new key is set to defaults, then passed to
' CTransferByReflection.Transfer, and then gets its EditFlag through GetEditFlag.
Namespace V64toV74.Address
''' <summary>
''' Converts program keys from V64 to V74 objects.
''' </summary>
Public Class CProgramKey

    ''' <summary>
    ''' プログラムキーコレクション変換ロジック
    ''' </summary>
    ''' <param name="sourceList">変換前プログラムキーコレクション</param>
    ''' <returns>変換後プログラムキーコレクション</returns>
    Public Shared Function Convert(sourceList As DataObjectV64.Device.Address.CProgramKeyCollection) As DataObjectV74.Device.Address.CProgramKeyCollection

        Dim destList As New DataObjectV74.Device.Address.CProgramKeyCollection

        For Each source As DataObjectV64.Device.Address.CProgramKey In sourceList
            destList.Add(CProgramKey.Convert(source))
        Next

        Return destList

    End Function

    ''' <summary>
    ''' プログラムキーデータ変換ロジック
    ''' </summary>
    ''' <param name="source">変換前プログラムキーデータ</param>
    ''' <returns>変換後プログラムキーデータ</returns>
    Public Shared Function Convert(source As DataObjectV64.Device.Address.CProgramKey) As DataObjectV74.Device.Address.CProgramKey

        Dim dest As New DataObjectV74.Device.Address.CProgramKey
        dest.SetDefault(True)

        CTransferByReflection.Transfer(source, CObj(dest))
        ' Assigned after Transfer, so the flag mapped by GetEditFlag is the one the key keeps.
        dest.EditFlag = V64toV74.Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function

End Class
End Namespace
