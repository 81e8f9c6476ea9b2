' Holds three text settings, Enable, Type and Direction, as an XML-serializable value object. Copy
' builds a field-by-field duplicate, and the Equals overload compares the three strings in that
' order.
Namespace Address.Parameter
    ''' <summary>
    '''   該当なし
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CStaple

        ''' <summary>
        '''    該当なし
        ''' </summary>
        Private myEnable As String = ""

        ''' <summary>
        '''   該当なし
        '''   対応コンストラクタ： []
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        '''    該当なし
        ''' </summary>
        Private myType As String = ""

        ''' <summary>
        '''   該当なし
        '''   対応コンストラクタ： []
        ''' </summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        ''' <summary>
        '''    該当なし
        ''' </summary>
        Private myDirection As String = ""

        ''' <summary>
        '''   該当なし
        '''   対応コンストラクタ： []
        ''' </summary>
        Public Property Direction() As String
            Get
                Return myDirection
            End Get
            Set(ByVal value As String)
                myDirection = value
            End Set
        End Property

        ''' <summary>
        '''   オブジェクトのコピー
        ''' </summary>
        ''' <returns>コピーされた本オブジェクトの複製</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CStaple
            ' Strings are immutable, so copying the references gives a duplicate that later
            ' changes to this instance never reach. The new object starts with all three values
            ' empty until the With block assigns them.
            Dim ObjCopy As New CStaple

            With ObjCopy
                .Enable = Me.Enable
                .Type = Me.Type
                .Direction = Me.Direction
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
        Public Overloads Function Equals(ByVal objInfo As CStaple) As Boolean
            ' objInfo must not be Nothing, and neither side may hold Nothing in a property,
            ' because members are read and Equals is called on them directly. The comparison is
            ' ordinal and case-sensitive, so "True" and "true" differ.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If
                If Not Me.Direction.Equals(.Direction) Then
                    Return False
                End If

                ' Reached only when all three strings match. Object.Equals(Object) is untouched by
                ' this overload and still compares references.
                Return True

            End With
        End Function
    End Class
End Namespace
