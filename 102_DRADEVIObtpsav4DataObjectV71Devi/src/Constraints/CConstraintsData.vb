' Declares the root of the constraints data, holding a trigger key, an XML version and a list of
' constraint entries, plus a one-value holder, both under the Constraints XML namespace. Copy on
' each class builds a new instance and takes nested members through their own Copy, and Equals
' compares member by member through the members' Equals.
Namespace Constraints
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device.Constraints")> Public Class CConstraintsDataInf
        '【XML Tag】"TriggerKey"
        Private myTriggerKey As String = "CCommonVersion"
        '【XML Tag】"XmlVersion"
        Private myXmlVersion As CXmlVersion = New CXmlVersion
        '【XML Tag】"ConstraintsList"
        Private myConstraintsList As CConstraintsList = New CConstraintsList

        ''' <summary>
        ''' TriggerKey starts as "CCommonVersion" rather than empty, so a fresh instance carries
        ''' that key until it is set.
        ''' </summary>
        Public Property TriggerKey() As String
            Get
                Return myTriggerKey
            End Get
            Set(ByVal Value As String)
                myTriggerKey = Value
            End Set
        End Property
        Public Property XmlVersion() As CXmlVersion
            Get
                Return myXmlVersion
            End Get
            Set(ByVal Value As CXmlVersion)
                myXmlVersion = Value
            End Set
        End Property
        Public Property ConstraintsList() As CConstraintsList
            Get
                Return myConstraintsList
            End Get
            Set(ByVal Value As CConstraintsList)
                myConstraintsList = Value
            End Set
        End Property

        '新しいインスタンスを宣言するためのメソッド
        Public Function Copy() As CConstraintsDataInf
            Dim obj As New CConstraintsDataInf
            With obj
                .TriggerKey = Me.TriggerKey
                ' XmlVersion and ConstraintsList are taken through their Copy methods rather than
                ' by sharing the references held here.
                .XmlVersion = Me.XmlVersion.Copy
                .ConstraintsList = Me.ConstraintsList.Copy
            End With
            Return obj
        End Function

        ''' <summary>
        ''' The argument and every member of this instance must be non-Nothing; comparison stops at
        ''' the first member that differs, in the order key, version, list.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CConstraintsDataInf) As Boolean
            With objInfo
                If Not (TriggerKey.Equals(.TriggerKey)) Then Return False
                If Not (XmlVersion.Equals(.XmlVersion)) Then Return False
                If Not (ConstraintsList.Equals(.ConstraintsList)) Then Return False
            End With
            Return True
        '▲Equalsオーバーライド
        End Function
    End Class
End Namespace

Namespace Constraints
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device.Constraints")> Public Class CTargetValue
        '【XML Tag】"Value"
        Private myValue As String = ""

        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                myValue = Value
            End Set
        End Property

        '新しいインスタンスを宣言するためのメソッド
        Public Function Copy() As CTargetValue
            Dim obj As New CTargetValue
            With obj
                .Value = Me.Value
            End With
            Return obj
        End Function

        ''' <summary>
        ''' Value is compared as case-sensitive text; the argument must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTargetValue) As Boolean
            With objInfo
                If Not (Value.Equals(.Value)) Then Return False
            End With
            Return True
        '▲Equalsオーバーライド
        End Function
    End Class
End Namespace

