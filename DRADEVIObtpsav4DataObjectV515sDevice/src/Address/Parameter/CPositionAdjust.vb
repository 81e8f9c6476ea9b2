' Groups a horizontal and a vertical adjustment object under the XML type name PositionAdjust.
' Copy, Equals and SetDefault are each passed down to both children, horizontal first. A caller
' who assigns Nothing through a setter makes these methods raise NullReferenceException.
#Region " Option, Import "

Option Explicit On
Option Strict On

#End Region

Namespace Address.Parameter
''' <summary>
''' CPositionAdjust クラス
''' </summary>
''' <remarks></remarks>
<System.Xml.Serialization.XmlTypeAttribute(TypeName:="PositionAdjust")> _
Public Class CPositionAdjust

#Region "定数"

#End Region

#Region "メンバー変数"

    ''' <summary>
    ''' Created in the constructor and dereferenced by Copy, Equals and SetDefault, so it must not
    ''' be replaced with Nothing.
    ''' </summary>
    Private myHorizontal As CHorizontal
    Private myVertical As CVertical

#End Region

#Region "プロパティ"

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Horizontal() As CHorizontal
        Get
            Return Me.myHorizontal
        End Get
        Set(ByVal Value As CHorizontal)
            Me.myHorizontal = Value
        End Set
    End Property

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Vertical() As CVertical
        Get
            Return Me.myVertical
        End Get
        Set(ByVal Value As CVertical)
            Me.myVertical = Value
        End Set
    End Property

#End Region

#Region "コンストラクタ"

    ''' <summary>
    ''' デフォルトコンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Both children exist from construction on, which is what lets the methods below call into
        ' them without checks.
        Me.myHorizontal = New CHorizontal
        Me.myVertical = New CVertical
    End Sub

#End Region

#Region "メソッド"

    ''' <summary>
    ''' オブジェクトのコピーを作成します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CPositionAdjust
        Dim retInfo As New CPositionAdjust

        With retInfo
            ' Assigns the result of each child's own Copy instead of the reference held here.
            .Horizontal = Me.Horizontal.Copy
            .Vertical = Me.Vertical.Copy
        End With

        Return retInfo

    End Function

    ''' <summary>
    ''' オブジェクトの内容を比較します。
    ''' </summary>
    ''' <param name="objInfo">比較対象となるオブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CPositionAdjust) As Boolean
        ' objInfo must not be Nothing; a horizontal mismatch returns False before the vertical
        ' part is examined.
        With objInfo
            '単体プロパティの比較
            If Not Me.Horizontal.Equals(.Horizontal) Then Return False
            If Not Me.Vertical.Equals(.Vertical) Then Return False

        End With

        Return True

    End Function

    ''' <summary>
    ''' デフォルト値を設定します。
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetDefault()
        ' Resets the existing children in place rather than replacing them, so anyone holding a
        ' reference to Horizontal or Vertical also sees the defaults.
        Me.myHorizontal.SetDefault()
        Me.myVertical.SetDefault()
    End Sub

#End Region

#Region "非表示"

#End Region

End Class
End Namespace
