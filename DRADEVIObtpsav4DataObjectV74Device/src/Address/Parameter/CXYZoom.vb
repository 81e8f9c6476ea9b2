' Holds a pair of X and Y values as strings for XmlSerializer under the type name XYZoom. Both
' start at 1 in the constructor and return to 1 through SetDefault. Copy duplicates the two
' strings, and Equals compares them as text.
Option Strict On
Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' XY倍率設定クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlTypeAttribute(TypeName:="XYZoom")> _
    Public Class CXYZoom

#Region " XMLシリアル化用メンバ "
        ''' <summary>
        ''' X
        ''' </summary>
        Private myX As String

        ''' <summary>
        ''' Y
        ''' </summary>
        Private myY As String

#End Region

#Region " XMLシリアル化用プロパティ "
        ''' <summary>
        ''' X
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property X() As String
            Get
                Return myX
            End Get
            Set(ByVal value As String)
                myX = value
            End Set
        End Property

        ''' <summary>
        ''' Y
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Y() As String
            Get
                Return myY
            End Get
            Set(ByVal value As String)
                myY = value
            End Set
        End Property

#End Region

#Region " コンストラクタ "

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Both axes default to the text 1. SetDefault must use the same values so that a reset
            ' object equals a new one.
            MyBase.New()
            ' ''デフォルト値をセット
            myX = "1"
            myY = "1"
        End Sub

#End Region

#Region " Copy メソッド "
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CXYZoom
            ' Strings are immutable, so copying the two references gives a fully independent copy.
            Dim objInfo As New CXYZoom()
            objInfo.X = Me.X
            objInfo.Y = Me.Y
            Return objInfo
        End Function
#End Region

#Region " Equals メソッド "
        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <returns>比較結果(True:同一 False:異なる)</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CXYZoom) As Boolean
            Dim objCompareInfo As CXYZoom
            objCompareInfo = CType(objInfo, CXYZoom)

            ' objInfo must not be Nothing. X is checked first, then Y, both as exact text. Unlike
            ' the numeric comparison in the vertical settings class, 1 and 1.0 are different here.
            With objCompareInfo
                If Not Me.X.Equals(.X) Then
                    Return False
                End If
                If Not Me.Y.Equals(.Y) Then
                    Return False
                End If
            End With
            objCompareInfo = Nothing
            Return True

        End Function
#End Region

#Region " SetDefault メソッド "
        ''' <summary>
        ''' デフォルト値を設定する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Resets in place, so an owner holding this object sees the change.
            myX = "1"
            myY = "1"
        End Sub
#End Region

    End Class

End Namespace
