' Holds sort settings as two strings, Enable and Type. Both start as empty strings, and the class
' provides copy and equality helpers.
Namespace Address.Parameter
    ''' <summary>
    '''   該当なし
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CSort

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
        '''   オブジェクトのコピー
        ''' </summary>
        ''' <returns>コピーされた本オブジェクトの複製</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSort
            ' Builds a new instance whose Enable and Type equal this one's. Since the class holds
            ' only immutable strings, the copy shares nothing mutable with the source.
            Dim ObjCopy As New CSort

            With ObjCopy
                .Enable = Me.Enable
                .Type = Me.Type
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
        Public Overloads Function Equals(ByVal objInfo As CSort) As Boolean
            ' Compares Enable before Type, each with ordinal String.Equals, and returns True only
            ' when both match. For example, Enable "" against "" with Type "A" against "a" gives
            ' False. A Nothing argument, or a field set to Nothing on this instance, raises
            ' NullReferenceException.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If

                Return True

            End With
        End Function
    End Class
End Namespace
