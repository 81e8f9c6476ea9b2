' Describes one consumable by name, type and colour strings, plus a CConsumableCurrentLevel object
' for its remaining level, mapped for XmlSerializer under the
' DataObjectV30B.Device.AdminInfo.Comsumable namespace. Copy and Equals handle the three strings
' directly and pass the level object to its own Copy and Equals. Both walk the members in the same
' order.
Option Explicit On 

Namespace AdminInfo.Comsumable
    ''' <summary>消耗品情報クラス</summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30B.Device.AdminInfo.Comsumable")> _
    Public Class CConsumable

#Region "Field"

        ''' <summary>消耗品名</summary>
        Private myName As String = ""

        ''' <summary>消耗品残量</summary>
        Private myCurrentLevel As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Comsumable.CConsumableCurrentLevel = New DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Comsumable.CConsumableCurrentLevel

        ''' <summary>消耗品種別</summary>
        Private myType As String = ""

        ''' <summary>消耗品色</summary>
        Private myColor As String = ""

#End Region

#Region "Property"

        ''' <summary>消耗品名</summary>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        ''' <summary>消耗品残量</summary>
        Public Property CurrentLevel() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Comsumable.CConsumableCurrentLevel
            Get
                Return myCurrentLevel
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Comsumable.CConsumableCurrentLevel)
                myCurrentLevel = Value
            End Set
        End Property

        ''' <summary>消耗品種別</summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        ''' <summary>消耗品色</summary>
        Public Property Color() As String
            Get
                Return myColor
            End Get
            Set(ByVal Value As String)
                myColor = Value
            End Set
        End Property

#End Region

#Region "Constructor"

        ''' <summary>新しいインスタンスを生成します。</summary>
        Public Sub New()
        End Sub

#End Region

#Region "Method"

        ''' <summary>
        ''' オブジェクトのコピーを生成します。
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CConsumable
            Dim wCopy As CConsumable = New CConsumable
            With wCopy
                .Name = Me.Name
                ' CurrentLevel is the only member that needs its own Copy, because the three
                ' strings can be shared as they cannot be changed in place. If CurrentLevel was
                ' set to Nothing, this call throws NullReferenceException.
                .CurrentLevel = Me.CurrentLevel.Copy
                .Type = Me.Type
                .Color = Me.Color
            End With
            Return wCopy
        End Function

        ''' <summary>
        ''' オブジェクトが等しいかどうかを決定します。
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>等しい場合はTrue, 等しくない場合はFalseを返す。</returns>
        Public Overloads Function Equals(ByVal objInfo As CConsumable) As Boolean
            ' objInfo must not be Nothing. Members are compared in the order Name, CurrentLevel,
            ' Type, Color, and the first mismatch returns False. For example, two consumables with
            ' different names return False without CurrentLevel.Equals being called.
            With objInfo
                ' Name, Type and Color use String.Equals, which is ordinal and case-sensitive, so
                ' "Black" and "black" count as different.
                If Not Me.Name.Equals(.Name) Then
                    Return False
                ElseIf Not Me.CurrentLevel.Equals(.CurrentLevel) Then
                    Return False
                ElseIf Not Me.Type.Equals(.Type) Then
                    Return False
                ElseIf Not Me.Color.Equals(.Color) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region

    End Class

End Namespace
