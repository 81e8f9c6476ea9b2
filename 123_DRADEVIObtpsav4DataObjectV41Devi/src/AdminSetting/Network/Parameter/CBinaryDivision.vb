' Holds binary split-transmission settings: an enable switch as Boolean text and a division size
' as text. Copy and Equals handle both strings directly, and IsEnable gives a Boolean view of the
' switch. DispDivisionSize converts between the stored size and a display value equal to the
' stored size divided by DIVISIONSIZE_MIN. For example, a stored "300" is shown as 3, and an
' entered 3 is stored as "300".
Namespace AdminSetting.Network.Parameter
    ''' <summary>
    ''' バイナリー分割送信情報
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="BinaryDivision")> _
    Public Class CBinaryDivision
        Private myEnable As String
        ''' <summary>
        ''' Empty by default, and DispDivisionSize shows that as 1.
        ''' </summary>
        Private myDivisionSize As String

        Private Const DIVISIONSIZE_MIN As Double = 100    '分割サイズの最小値.intel HEX ,MOTOROLA S3フォーマットで分割する際の１レコードのデータ長(KB)

        ''' <summary>
        ''' Enableプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>プロパティ値</returns>
        ''' <remarks>XMLへの出力時にSystem.String形式で出力します</remarks>
        Public Property Enable() As String
            Get
                Return (myEnable)
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' DivisionSizeプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>プロパティ値</returns>
        ''' <remarks>XMLへの出力時にSystem.String形式で出力します</remarks>
        Public Property DivisionSize() As String
            Get
                Return (myDivisionSize)
            End Get
            Set(ByVal Value As String)
                myDivisionSize = Value
            End Set
        End Property

        ''' <summary>
        ''' オブジェクト生成
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Enable starts as the text "False", and DivisionSize starts as "", which the display
            ' property maps to 1.
            myEnable = "False"
            myDivisionSize = ""
        End Sub

        ''' <summary>
        ''' コピー生成
        ''' </summary>
        ''' <returns>生成オブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBinaryDivision
            Dim objInfo As CBinaryDivision = New CBinaryDivision()

            With objInfo
                .Enable = Me.Enable
                .DivisionSize = Me.DivisionSize
            End With

            Return (objInfo)
        End Function

        ''' <summary>
        ''' オブジェクト比較関数
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>比較結果(True:等しい,False:異なる)</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBinaryDivision) As Boolean
            With objInfo
                ' objInfo must not be Nothing, and both fields are compared as exact text.
                If Not Me.Enable.Equals(.Enable) Then
                    Return (False)
                End If
                If Not Me.DivisionSize.Equals(.DivisionSize) Then
                    Return (False)
                End If
            End With

            Return (True)
        End Function

        ''' <summary>
        ''' Enableプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>プロパティ値(True:有効または不可,False:無効)</returns>
        ''' <remarks>プロパティ値の内部データはSystem.String形式で保持します</remarks>
        <System.Xml.Serialization.XmlIgnore()> _
         Public Property IsEnable() As Boolean
            Get
                ' Uses implicit String-to-Boolean conversion: "True" and "False" map directly.
                ' Text that is neither a Boolean literal nor a number throws InvalidCastException.
                Return (myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' Stores "True" or "False".
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' 分割サイズユーザセット用情報
        ''' myDivisionSize / DIVISIONSIZE_MIN
        ''' </summary>
        ''' <value>プロパティ値(MB) myDivisionSize / DIVISIONSIZE_MIN </value>
        ''' <returns>システムへのセット時用に数倍する</returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property DispDivisionSize() As String
            Get
                ' Non-numeric text, including the default "", is shown as 1.
                If Not IsNumeric(myDivisionSize) Then
                    Return (1)
                ElseIf (myDivisionSize < DIVISIONSIZE_MIN) Then
                    Return (1)
                Else
                    ' CInt rounds half to even: "250" gives 2.5 and shows as 2, "350" gives 3.5
                    ' and shows as 4, and "300" shows as 3. The Integer result comes back in its
                    ' String form.
                    Return (CInt(myDivisionSize / DIVISIONSIZE_MIN))
                End If
            End Get
            Set(ByVal Value As String)
                ' Non-numeric input is stored unchanged, so the getter will then show 1.
                If Not IsNumeric(Value) Then
                    myDivisionSize = Value
                Else
                    ' Multiplies by the literal 100, the same value as DIVISIONSIZE_MIN. CInt
                    ' rounds first, so "2.5" becomes 2 and is stored as "200", while "3" is stored
                    ' as "300" and reads back as 3.
                    myDivisionSize = CInt(Value) * 100
                End If
            End Set
        End Property

    End Class

End Namespace
