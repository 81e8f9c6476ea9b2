' Stores a vertical setting as three XML strings: Enable, Direction and Value. IsEnable is a
' Boolean view of the same Enable field, and the serializer skips it. Because Enable is a String,
' assigning the Boolean False in its initializer and in SetDefault stores the text "False", which
' CBool in IsEnable reads back. Equals compares Enable through IsEnable and Direction as exact
' text. It compares Value numerically when both sides parse as numbers. The Top and Bottom
' constants give two Direction values.
Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' CVertical
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("Vertical")> _
    Public Class CVertical

        ''' <summary>
        ''' Implicit conversion turns False into the string "False", so a new instance reads
        ''' IsEnable as False.
        ''' </summary>
        Private myEnable As String = False
        Private myDirection As String = ""
        Private myValue As String = ""


#Region "Property"

        ''' <summary>Elementタグの値を保存（Get、Set）</summary>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>Elementタグの値を保存（Get、Set）</summary>
        ''' <remarks></remarks>
        Public Property Direction() As String
            Get
                Return myDirection
            End Get
            Set(ByVal value As String)
                myDirection = value
            End Set
        End Property

        ''' <summary>Elementタグの値を保存（Get、Set）</summary>
        ''' <remarks></remarks>
        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal value As String)
                myValue = value
            End Set
        End Property


#End Region

        ''' <summary>定数「Direction：Top」</summary>
        ''' <remarks></remarks>
        Public Const ComComVerticalDirectionTop As String = "Top"

        ''' <summary>定数「Direction：Bottom」</summary>
        ''' <remarks></remarks>
        Public Const ComComVerticalDirectionBottom As String = "Bottom"


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub


        ''' <summary>
        ''' オブジェクトのコピーを作成する。
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CVertical

            Dim myData As New CVertical

            With myData
                .Enable = Enable
                .Direction = Direction
                .Value = Value

            End With

            Return myData

        End Function

        ''' <summary>
        ''' 比較する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True:同じ False:異なる</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CVertical) As Boolean

            ' Enable is compared as a Boolean, so "True" and "true" match. An Enable text that
            ' CBool cannot read, such as an empty string, raises InvalidCastException on either
            ' side.
            With objInfo

                ' データメンバーが異なる場合、処理終了
                If Not IsEnable.Equals(.IsEnable) Then
                    Return False
                End If
                If Not Direction.Equals(.Direction) Then
                    Return False
                End If

                ' 両者が数値として取得できた場合は値として比較
                If (IsNumeric(Value) And IsNumeric(.Value)) Then
                    ' Comparing the re-formatted doubles makes "1", "1.0" and "01" all equal,
                    ' since each becomes "1". Parsing follows the current culture, and if only one
                    ' side is numeric the string compare below decides.
                    If (CDbl(Value).ToString.Equals(CDbl(.Value).ToString) = False) Then
                        Return False
                    End If

                Else
                    '数値として取得できない場合は文字列
                    If Not Value.Equals(.Value) Then
                        Return False
                    End If
                End If

            End With

            Return True

        End Function

        ''' <summary>
        ''' デフォルト値をset
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()

            ' Writes the text "False" through implicit conversion, which matches the initial
            ' state.
            myEnable = False
            myDirection = ""
            myValue = ""

        End Sub


#Region "Property"

        ''' <summary>独自：Elementタグの値を保存</summary>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                ' CBool accepts texts such as "True", "false" or numeric strings. Any other text
                ' raises InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' The Boolean becomes the text "True" or "False" in Enable, and that text is what
                ' the serializer writes.
                myEnable = value
            End Set
        End Property

#End Region

    End Class

End Namespace
