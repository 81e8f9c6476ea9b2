' Describes a horizontal position adjustment as three strings: an enable flag, a direction and a
' value. All three start empty. Copy puts the same values into a new object. Equals compares
' Enable, Direction and Value in that order and stops at the first that differs.
Imports System.Xml.Serialization

Namespace Common
    ''' <summary>
    ''' 水平位置調整格納クラス
    ''' </summary>
    Public Class CCommonHorizontal
#Region "水平位置調整メンバー変数"
        '調整区分
        Private myEnable As String
        '方向
        Private myDirection As String
        '値
        Private myValue As String
#End Region

#Region "プロパティー"
        '調整区分
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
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
                ' Inside this setter, Value names the parameter, not the property of the same
                ' name, so the field receives the incoming string.
                myValue = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' Empty defaults keep every field non-null for the comparisons in Equals.
        ''' </summary>
        Public Sub New()
            myEnable = ""
            myDirection = ""
            myValue = ""
        End Sub
#End Region


        ''' <summary>
        ''' メンバ変数を含めたインスタンスの複製を行う
        ''' </summary>
        Public Function Copy() As CCommonHorizontal
            Dim objClone As CCommonHorizontal

            objClone = New CCommonHorizontal
            objClone.Enable = Enable
            objClone.Direction = Direction
            ' Here no parameter named Value is in scope, so the right side reads this object's
            ' Value property and the left side sets the clone's.
            objClone.Value = Value

            Return objClone
        End Function

        Public Function Equals(ByVal objInfo As CCommonHorizontal) As Boolean
            Dim objFrom As CCommonHorizontal

            ' Each field is compared ordinally, so values must match exactly; an empty Enable on
            ' both sides counts as equal.
            objFrom = CType(objInfo, CCommonHorizontal)
            '水平方向調整区分比較
            If (Me.Enable.Equals(objFrom.Enable) = False) Then Return False
            '方向比較
            If (Me.Direction.Equals(objFrom.Direction) = False) Then Return False
            '値比較
            If (Me.Value.Equals(objFrom.Value) = False) Then Return False
            objFrom = Nothing
            Return True
        End Function
    End Class
End Namespace
