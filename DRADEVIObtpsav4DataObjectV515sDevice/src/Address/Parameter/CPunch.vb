' Holds the punch settings enable, hole and direction as three strings under the XML type name
' Punch, all starting empty. Copy clones them and Equals compares them exactly. Unlike the
' capability classes' flags, "True" and "true" count as different here.
#Region " Option, Import "

Option Explicit On
Option Strict On

#End Region

Namespace Address.Parameter
''' <summary>
''' CPunch クラス
''' </summary>
''' <remarks></remarks>
<System.Xml.Serialization.XmlTypeAttribute(TypeName:="Punch")> _
Public Class CPunch

#Region "定数"

#End Region

#Region "メンバー変数"

    ''' <summary>
    ''' Free text; nothing in this class checks it against a fixed set of values.
    ''' </summary>
    Private myEnable As String
    Private myHole As String
    Private myDirection As String

#End Region

#Region "プロパティ"

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Enable() As String
        Get
            Return Me.myEnable
        End Get
        Set(ByVal Value As String)
            Me.myEnable = Value
        End Set
    End Property

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Hole() As String
        Get
            Return Me.myHole
        End Get
        Set(ByVal Value As String)
            Me.myHole = Value
        End Set
    End Property

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Direction() As String
        Get
            Return Me.myDirection
        End Get
        Set(ByVal Value As String)
            Me.myDirection = Value
        End Set
    End Property

#End Region

#Region "コンストラクタ"

    ''' <summary>
    ''' デフォルトコンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Empty rather than Nothing, so Equals can call String.Equals on a new instance.
        Me.myEnable = ""
        Me.myHole = ""
        Me.myDirection = ""
    End Sub

#End Region

#Region "メソッド"

    ''' <summary>
    ''' オブジェクトのコピーを作成します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CPunch
        ' Strings are immutable, so copying the references gives an independent object.
        Dim retInfo As New CPunch

        With retInfo
            .Enable = Me.Enable
            .Hole = Me.Hole
            .Direction = Me.Direction
        End With

        Return retInfo

    End Function

    ''' <summary>
    ''' オブジェクトの内容を比較します。
    ''' </summary>
    ''' <param name="objInfo">比較対象となるオブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CPunch) As Boolean
        ' objInfo must not be Nothing; a Nothing field on this side raises NullReferenceException,
        ' while Nothing on objInfo's side only makes that comparison False.
        With objInfo
            '単体プロパティの比較
            If Not Me.Enable.Equals(.Enable) Then Return False
            If Not Me.Hole.Equals(.Hole) Then Return False
            If Not Me.Direction.Equals(.Direction) Then Return False

        End With

        ' Reached only when all three strings match character for character.
        Return True

    End Function

#End Region

#Region "非表示"

#End Region

End Class
End Namespace
