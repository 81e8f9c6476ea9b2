Namespace Address.Parameter
    ''' <summary>
    '''   該当なし
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CTintBlockWatermark
        ''' <summary>
        '''   コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        '''   オブジェクトのコピー
        ''' </summary>
        ''' <returns>コピーされた本オブジェクトの複製</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTintBlockWatermark
            Dim ObjCopy As New CTintBlockWatermark

            ' There are no fields, so the copy is just a new empty instance.
            With ObjCopy
            End With

            Return ObjCopy
        End Function

        ''' <summary>
        '''   同一性チェック
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>true 
        '''          ：和比較する両方同一　
        '''          false
        '''          ：和比較する両方同一をないです</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTintBlockWatermark) As Boolean
            ' With does not dereference objInfo, so this returns True for every argument, Nothing
            ' included.
            With objInfo
                Return True

            End With
        End Function
    End Class
End Namespace
