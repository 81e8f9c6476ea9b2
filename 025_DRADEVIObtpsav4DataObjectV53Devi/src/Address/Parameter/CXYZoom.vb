' Holds two zoom factors, X and Y, as strings that start at "1", and SetDefault puts both back to
' "1". Copy builds an independent instance with the same texts, and Equals compares them as text.
Imports System.Xml.Serialization

Namespace Address.Parameter

    ''' <summary>
    ''' CXYZoom
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("XYZoom")> _
    Public Class CXYZoom

        ''' <summary>Gets or sets</summary>
        ''' <remarks></remarks>
        Private myX As String = "1"
        Public Property X() As String
            Get
                Return myX
            End Get
            Set(ByVal value As String)
                myX = value
            End Set
        End Property

        ''' <summary>Gets or sets</summary>
        ''' <remarks></remarks>
        Private myY As String = "1"
        Public Property Y() As String
            Get
                Return myY
            End Get
            Set(ByVal value As String)
                myY = value
            End Set
        End Property


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ''NOP
        End Sub

        ''' <summary>
        ''' オブジェクトのコピーを作成する。
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CXYZoom
            'copy
            Dim myData As New CXYZoom

            ' Strings are immutable, so sharing the same string instances still leaves the copy
            ' independent.
            With myData
                .X = X
                .Y = Y

            End With
            Return myData
        End Function

        ''' <summary>
        ''' 比較する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト/param>
        ''' <returns>True:同じ False:異なる</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CXYZoom) As Boolean

            With objInfo
                ' This ordinal compare stops at X if it differs. A Nothing X on this instance
                ' raises an exception.
                If Not X.Equals(.X) Then
                    Return False
                End If
                If Not Y.Equals(.Y) Then
                    Return False
                End If
            End With

            Return True
        End Function


        ''' <summary>
        ''' デフォルト値をset
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()

            ' Matches the initializers, so a reset instance Equals a new one.
            myX = "1"
            myY = "1"

        End Sub
    End Class
End Namespace
