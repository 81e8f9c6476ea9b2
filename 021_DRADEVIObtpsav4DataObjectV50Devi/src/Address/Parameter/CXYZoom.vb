' Holds horizontal and vertical magnification as two strings, both starting at "1", and provides
' copy, exact comparison and reset.
Imports System.Xml.Serialization
Namespace Address.Parameter
    ''' <summary>XY倍率</summary>
    ''' <remarks></remarks>
    <XmlType("XYZoom")> Public Class CXYZoom

        ''' <summary>
        ''' Stored as text, so any string is accepted; no range or numeric check is made on
        ''' assignment.
        ''' </summary>
        Private myX As String
        Private myY As String

#Region "プロパティ"
        ''' <summary>横倍率 </summary>
        ''' <remarks></remarks>
        Public Property X() As String
            Get
                Return myX
            End Get
            Set(ByVal Value As String)
                myX = Value
            End Set
        End Property
        ''' <summary>縦倍率</summary>
        ''' <remarks></remarks>
        Public Property Y() As String
            Get
                Return myY
            End Get
            Set(ByVal Value As String)
                myY = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Sets the fields directly rather than through X and Y. The effect is the same,
            ' because those setters only store the value.
            myX = "1"
            myY = "1"
        End Sub
#End Region

#Region "基本メソッド"
        ''' <summary>コピーを作成する</summary>
        ''' <remarks></remarks>
        Public Function Copy() As CXYZoom
            Dim obj As New CXYZoom
            With obj
                .X = Me.X
                .Y = Me.Y
            End With

            Return obj
        End Function

        ''' <summary>値比較</summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True：値一致　False：値不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CXYZoom) As Boolean
            With objInfo
                ' Comparison is exact text matching with no numeric parsing: "1" and "1.0" are
                ' unequal here, unlike the numeric comparison CVertical uses for its Value.
                If Me.X.Equals(.X) = False Then
                    Return False
                End If
                If Me.Y.Equals(.Y) = False Then
                    Return False
                End If

                Return True
            End With
        End Function

#End Region
#Region "初期化メソッド"
        ''' <summary>
        ''' 項目に初期値を設定する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Resets to the same "1" values the constructor uses, which lets CZoom.SetDefault
            ' reset its nested instance in place.
            myX = "1"
            myY = "1"
        End Sub
#End Region
    End Class
End Namespace
