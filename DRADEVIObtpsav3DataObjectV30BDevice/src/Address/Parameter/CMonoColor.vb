' Holds a mode and a colour as strings, defaulting to "Sight" and "Red", for XmlSerializer under
' the given namespace, with helpers to clone, compare and reset them. The field initializers and
' SetDefault carry the same two literals, so a changed default must be changed in both places.
Option Strict On
Option Explicit On

Namespace Address.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CMonoColor

        ''' <summary>モード</summary>
        Private myMode As String = "Sight"

        ''' <summary>色</summary>
        Private myColor As String = "Red"

        ''' <summary>モード</summary>
        Public Property Mode() As String
            Get
                Return myMode
            End Get
            Set(ByVal value As String)
                myMode = value
            End Set
        End Property

        ''' <summary>色</summary>
        Public Property Color() As String
            Get
                Return myColor
            End Get
            Set(ByVal value As String)
                myColor = value
            End Set
        End Property

        ''' <summary>
        ''' クラスの初期化を行う
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 自クラスの内容をコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CMonoColor
            ' The new instance starts at the defaults and then takes both values from this one, so
            ' the copy ends with this object's values, not the defaults.
            Dim monoColor As New CMonoColor
            With monoColor
                .Mode = Me.Mode
                .Color = Me.Color
            End With
            Return monoColor
        End Function

        ''' <summary>
        ''' 自クラスの内容を比較
        ''' </summary>
        ''' <param name="objInfo">[IN]比較対象のオブジェクト</param>
        ''' <returns>比較結果(True:等しい、False:等しくない)</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CMonoColor) As Boolean
            With objInfo
                ' Returns False at the first mismatch. For example, Mode "Sight" with Color "red"
                ' is unequal to "Sight" with "Red", because the comparison is case-sensitive.
                If Not Me.Mode.Equals(.Mode) Then Return False
                If Not Me.Color.Equals(.Color) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' デフォルト状態へ変更する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            myMode = "Sight"
            myColor = "Red"
        End Sub

    End Class
End Namespace
