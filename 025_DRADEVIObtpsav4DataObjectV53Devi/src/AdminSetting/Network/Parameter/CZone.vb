' Holds desired and current zone values as strings under the XML element name Zone. Copy
' duplicates them, and Equals compares both ordinally.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
<XmlType("Zone")> _
Public Class CZone
#Region "Property"
    Private myDesired As String
    Public Property Desired() As String
        Get
            Return myDesired
        End Get
        Set(ByVal Value As String)
            myDesired = Value
        End Set
    End Property
    Private myCurrent As String
    Public Property Current() As String
        Get
            Return myCurrent
        End Get
        Set(ByVal Value As String)
            myCurrent = Value
        End Set
    End Property
#End Region

#Region "Constructor"
    Public Sub New()
        ' Empty strings keep Equals from calling into Nothing on a new object.
        myDesired = ""
        myCurrent = ""
    End Sub
#End Region

#Region "Copy"
    Public Overloads Function Copy() As CZone
        Dim objInfo As New CZone()

        With objInfo
            .Desired = Desired
            .Current = Current
        End With

        Return objInfo
    End Function
#End Region

#Region "Equal"
    Public Overloads Function Equals(ByVal objInfo As CZone) As Boolean
        With objInfo
            ' objInfo must be non-Nothing, and letter case matters.
            If Not Desired.Equals(.Desired) Then Return False
            If Not Current.Equals(.Current) Then Return False
        End With
        Return True
    End Function
#End Region

End Class

End Namespace
