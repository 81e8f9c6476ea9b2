Namespace Address.Parameter
''' <summary>
''' Holds no fields, so every instance is equivalent: Copy hands back a fresh instance and Equals
''' reports True for any argument.
''' </summary>
<System.Xml.Serialization.XmlType("TintBlockWatermark")> _
Public Class CTintBlockWatermark

#Region " Copy Equals "

    ''' <summary>
    ''' コピーを返します。
    ''' </summary>
    ''' <returns>コピー</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CTintBlockWatermark
        Copy = New CTintBlockWatermark()
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <param name="objInfo">比較対象</param>
    ''' <returns>True:等価 / False:不等価</returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CTintBlockWatermark) As Boolean
        Equals = True
    End Function

#End Region

End Class
End Namespace
