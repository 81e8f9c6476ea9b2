' Holds a pair of zoom factors, X and Y, as strings that both start at "1". Copy, Equals and
' SetDefault each work on both fields. SetDefault restores the initializer values, so after it the
' object equals a new one.
Namespace Address.Parameter
    ''' <summary>
    '''   該当なし
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CXYZoom

        ''' <summary>
        '''    該当なし
        ''' </summary>
        Private myX As String = "1"

        ''' <summary>
        '''   該当なし
        '''   対応コンストラクタ： []
        ''' </summary>
        Public Property X() As String
            Get
                Return myX
            End Get
            Set(ByVal value As String)
                ' The text is not parsed or range-checked; "1", "1.0" and "01" are each stored
                ' exactly as given.
                myX = value
            End Set
        End Property

        ''' <summary>
        '''    該当なし
        ''' </summary>
        Private myY As String = "1"

        ''' <summary>
        '''   該当なし
        '''   対応コンストラクタ： []
        ''' </summary>
        Public Property Y() As String
            Get
                Return myY
            End Get
            Set(ByVal value As String)
                myY = value
            End Set
        End Property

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
        Public Function Copy() As CXYZoom
            ' Both strings are assigned to a new instance, which gives an independent copy.
            Dim ObjCopy As New CXYZoom

            With ObjCopy
                .X = Me.X
                .Y = Me.Y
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
        Public Overloads Function Equals(ByVal objInfo As CXYZoom) As Boolean
            ' objInfo must not be Nothing. The comparison is ordinal string equality: X "1"
            ' against "1" matches, but "1" against "1.0" returns False even though the numbers
            ' agree.
            With objInfo
                If Not Me.X.Equals(.X) Then
                    Return False
                End If
                If Not Me.Y.Equals(.Y) Then
                    Return False
                End If

                Return True

            End With
        End Function

        Public Sub SetDefault()

            'X・Y
            myX = "1"
            ' Sets the fields directly rather than through the properties, using the same "1" as
            ' the initializers.
            myY = "1"
        End Sub
    End Class
End Namespace
