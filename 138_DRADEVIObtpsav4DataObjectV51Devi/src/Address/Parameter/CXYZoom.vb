' Holds X and Y scaling ratios as strings that serialize under the XML type name XYZoom. Both
' ratios start at "1". Copy duplicates them, and SetDefault restores "1".
Imports System.Xml.Serialization

Namespace Address.Parameter
    <XmlType(TypeName:="XYZoom")> _
    Public Class CXYZoom
        ''' <summary>
        ''' The class stores whatever text is set; no parsing happens here.
        ''' </summary>
        Private myX As String
        Private myY As String

#Region "プロパティ"
        ' X方向比率
        Public Overloads Property X() As String
            Get
                Return myX
            End Get
            Set(ByVal Value As String)
                myX = Value
            End Set
        End Property
        ' Y方向比率
        Public Overloads Property Y() As String
            Get
                Return myY
            End Get
            Set(ByVal Value As String)
                myY = Value
            End Set
        End Property
#End Region

#Region "メソッド"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Sets a ratio of "1" on each axis. SetDefault writes the same values.
            myX = "1"
            myY = "1"
        End Sub

        ''' <summary>
        ''' インスタンスコピー
        ''' </summary>
        Public Function Copy() As CXYZoom
            Dim myXYZoom As New CXYZoom

            With myXYZoom
                .X = Me.X
                .Y = Me.Y
            End With

            Return myXYZoom
        End Function

        ''' <summary>
        ''' 内容比較
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CXYZoom) As Boolean

            With objInfo
                ' Compares the ratio text, not its numeric value, so "1" and "1.0" count as
                ' different. X is checked before Y.
                If Not Me.X.Equals(.X) Then
                    Return False
                End If
                If Not Me.Y.Equals(.Y) Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' デフォルト値設定
        ''' </summary>
        Public Sub SetDefault()
            myX = "1"
            myY = "1"
        End Sub
#End Region
    End Class
End Namespace
