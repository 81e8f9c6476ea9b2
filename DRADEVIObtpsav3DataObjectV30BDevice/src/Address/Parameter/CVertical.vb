' Holds a vertical setting as three strings, Enable, Direction and Value, which the XmlType
' attribute lets XmlSerializer write under the DataObjectV30B.Device.Address.Parameter namespace.
' Enable keeps its text form so it is serialized as written, while IsEnable, excluded from XML,
' converts it to and from Boolean. Copy, Equals and SetDefault all work on the same three fields.
' SetDefault restores exactly the field initializer values, so a reset object compares equal to a
' new one.
Namespace Address.Parameter
    ''' <summary>
    '''   該当なし
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CVertical

        ''' <summary>
        '''    該当なし
        ''' </summary>
        Private myEnable As String = Boolean.FalseString

        ''' <summary>
        '''   該当なし
        '''   対応コンストラクタ： []
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                ' Any text is stored without a check; a value such as "" is kept, and a later read
                ' of IsEnable then raises InvalidCastException from CBool.
                myEnable = value
            End Set
        End Property

        ''' <summary>
        '''   該当なし
        ''' </summary>
        Public Const ComComVerticalDirectionTop As String = "Top"

        ''' <summary>
        '''   該当なし
        ''' </summary>
        Public Const ComComVerticalDirectionBottom As String = "Bottom"

        ''' <summary>
        '''    該当なし
        ''' </summary>
        Private myDirection As String = ""

        ''' <summary>
        '''   該当なし
        '''   対応コンストラクタ： [ComVertical_Direction_Top]
        '''                       [ComVertical_Direction_Bottom]
        ''' </summary>
        Public Property Direction() As String
            Get
                ' Direction starts empty and keeps whatever text is set; it is not checked against
                ' the Top and Bottom constants declared above.
                Return myDirection
            End Get
            Set(ByVal value As String)
                myDirection = value
            End Set
        End Property

        ''' <summary>
        '''    該当なし
        ''' </summary>
        Private myValue As String = ""

        ''' <summary>
        '''   該当なし
        '''   対応コンストラクタ： []
        ''' </summary>
        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal value As String)
                myValue = value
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
        Public Function Copy() As CVertical
            ' The three strings go to a fresh instance through the properties; strings are
            ' immutable, so the copy can be changed without touching this one.
            Dim ObjCopy As New CVertical

            With ObjCopy
                .Enable = Me.Enable
                .Direction = Me.Direction
                .Value = Me.Value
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
        Public Overloads Function Equals(ByVal objInfo As CVertical) As Boolean
            ' objInfo must not be Nothing. Each pair is compared with String.Equals, which is
            ' ordinal and case-sensitive, so "True" and "true" differ, and the first mismatch
            ' returns False. Being Overloads rather than Overrides, this method is chosen only
            ' when the argument is typed CVertical; a call through Object uses the inherited
            ' reference equality.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.Direction.Equals(.Direction) Then
                    Return False
                End If
                If Not Me.Value.Equals(.Value) Then
                    Return False
                End If

                Return True

            End With
        End Function

        Public Sub SetDefault()
            myEnable = Boolean.FalseString
            myDirection = ""
            myValue = ""
        End Sub

        ''' <summary>
        '''   該当なし
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool parses the stored text: the default "False" gives False and "True" gives
                ' True, while text it cannot convert, such as "", raises InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr gives "True" or "False", so setting IsEnable to True and then reading
                ' Enable returns "True".
                myEnable = CStr(value)
            End Set
        End Property


    End Class
End Namespace
