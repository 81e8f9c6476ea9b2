' Stores a Bonjour enable flag and name as strings for XML serialization. Copy and Equals work
' field by field, and IsEnable gives a Boolean view of the enable string that is left out of the
' XML.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlTypeAttribute(TypeName:="Bonjour")> _
    Public Class CBonjour

#Region "Member Valiable"
        Private myEnable As String
        Private myBonjourName As String
#End Region

#Region "Property"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        Public Property BonjourName() As String
            Get
                Return myBonjourName
            End Get
            Set(ByVal value As String)
                myBonjourName = value
            End Set
        End Property
#End Region

#Region "Constructor"
        Public Sub New()
            ' The default must be a string CBool can parse, because IsEnable would throw
            ' InvalidCastException on an empty Enable.
            myEnable = "False"
            myBonjourName = ""
        End Sub
#End Region

        Public Function Copy() As CBonjour
            Dim [myClass] As New CBonjour

            With [myClass]
                .Enable = Enable
                .BonjourName = BonjourName
            End With

            Return [myClass]
        End Function

        Public Function Equals(ByVal objInfo As CBonjour) As Boolean
            With objInfo
                If Enable.Equals(.Enable) = False Then Return False
                If BonjourName.Equals(.BonjourName) = False Then Return False
            End With
            Return True
        End Function

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool parses "True"/"False" and numeric text such as "0" (False), and the setter
                ' writes back "True" or "False".
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property
    End Class
End Namespace
