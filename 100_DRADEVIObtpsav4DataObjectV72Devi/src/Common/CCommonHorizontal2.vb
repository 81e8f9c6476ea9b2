' A reduced horizontal adjustment holding only a direction and a value as strings, with no enable
' flag. Both start empty. Copy reproduces the two values in a new instance, and Equals compares
' Direction, then Value, ordinally.
Imports System.Xml.Serialization

Namespace Common
    ''' <summary>
    ''' 水平位置調整格納クラス(方向、値)
    ''' </summary>
    Public Class CCommonHorizontal2
#Region "水平位置調整メンバー変数"
        '方向
        Private myDirection As String
        '値
        Private myValue As String
#End Region

#Region "プロパティー"
        '方向
        Public Property Direction() As String
            Get
                Return myDirection
            End Get
            Set(ByVal Value As String)
                myDirection = Value
            End Set
        End Property
        '値
        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                ' The setter parameter is also named Value and hides the property within this
                ' block, so this line stores the incoming string.
                myValue = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        Public Sub New()
            myDirection = ""
            myValue = ""
        End Sub
#End Region


        ''' <summary>
        ''' メンバ変数を含めたインスタンスの複製を行う
        ''' </summary>
        Public Function Copy() As CCommonHorizontal2
            Dim objClone As CCommonHorizontal2

            objClone = New CCommonHorizontal2
            objClone.Direction = Direction
            objClone.Value = Value

            Return objClone
        End Function

        Public Function Equals(ByVal objInfo As CCommonHorizontal2) As Boolean
            Dim objFrom As CCommonHorizontal2

            ' Returns False as soon as Direction differs. Value is compared only when the
            ' directions match.
            objFrom = CType(objInfo, CCommonHorizontal2)
            '方向比較
            If (Me.Direction.Equals(objFrom.Direction) = False) Then Return False
            '値比較
            If (Me.Value.Equals(objFrom.Value) = False) Then Return False
            objFrom = Nothing
            Return True
        End Function
    End Class
End Namespace
