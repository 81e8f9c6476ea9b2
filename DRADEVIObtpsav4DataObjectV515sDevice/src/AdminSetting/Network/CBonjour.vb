' Stores an on/off flag as True or False text, plus a name, and serializes them as the XML type
' Bonjour. IsEnable gives a Boolean view of the flag that XmlIgnore keeps out of the XML. Copy and
' Equals work on the two stored strings.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(TypeName:="Bonjour")> _
    Public Class CBonjour

#Region "Declarations"

        Private myEnable As String = "False"
        Private myBonjourName As String = ""

#End Region

#Region "Properties"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property BonjourName() As String
            Get
                Return myBonjourName
            End Get
            Set(ByVal Value As String)
                myBonjourName = Value
            End Set
        End Property

#End Region

#Region "Constractor"

        Public Sub New()
        End Sub

#End Region

#Region "Methods"

        Public Function Copy() As CBonjour
            Dim objCopy As New CBonjour
            With objCopy
                .Enable = Me.Enable
                .BonjourName = Me.BonjourName
            End With

            Return objCopy
        End Function

        Public Overloads Function Equals(ByVal objInfo As CBonjour) As Boolean
            With objInfo
                ' Case-sensitive text match: False against false returns False here, though
                ' IsEnable reads both as False.
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.BonjourName.Equals(.BonjourName) Then Return False
            End With

            Return True
        End Function

#End Region

#Region "IsPermitIP"

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' VB Boolean conversion accepts True or False in any case, and numeric text where
                ' 0 is False. Empty or other text throws InvalidCastException.
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set

        End Property

#End Region

    End Class
End Namespace
