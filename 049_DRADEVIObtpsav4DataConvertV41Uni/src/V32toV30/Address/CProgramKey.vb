' Converts V32 program keys, singly or as a collection, to V30 form through the V31 format. Each
' Convert overload calls the UnityToUnity.V32toV31 converter and returns what the
' UnityToUnity.V31toV30 converter makes of that result.
Namespace V32toV30.Address
    ''' <summary>
    ''' プログラムキーリスト
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CProgramKey


        ''' <summary>
        '''   プログラムキークラスのインスタンスをコピーする
        ''' </summary>
        ''' <param name="sourceList">変換元のプログラムキークラスのインスタンス</param>
        ''' <returns>変換先のプログラムキークラスのインスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKeyCollection

            Dim destList As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection
            ' Assigning the converter's result replaces the collection instantiated just above, so
            ' only the returned V31 list reaches the second hop.
            destList = UnityToUnity.V32toV31.Address.CProgramKey.Convert(sourceList)

            '戻り値を返す
            Return UnityToUnity.V31toV30.Address.CProgramKey.Convert(destList)

        End Function


        ''' <summary>
        ''' プログラムキークラスのインスタンスをコピーする
        ''' </summary>
        ''' <param name="source">変換元のプログラムキークラスのインスタンス</param>
        ''' <returns>変換先のプログラムキークラスのインスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKey

            ' The single-key overload skips the collection step and converts the one V31 key
            ' directly.
            Dim dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKey = UnityToUnity.V32toV31.Address.CProgramKey.Convert(source)
            Return UnityToUnity.V31toV30.Address.CProgramKey.Convert(dest)

        End Function

    End Class

End Namespace
