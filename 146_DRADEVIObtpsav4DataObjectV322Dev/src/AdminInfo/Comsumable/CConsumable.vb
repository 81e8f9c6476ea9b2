' Describes one consumable with a Name, Type and Color string and a nested
' CConsumableCurrentLevel, serialized in the Comsumable XML namespace. Copy and Equals handle the
' strings directly and pass the level object to its own Copy and Equals. CConsumableList builds on
' both, cloning and comparing its items through them.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.Parameter

Namespace AdminInfo.Comsumable
<XmlType(Namespace:="DataObjectV322.Device.AdminInfo.Comsumable")> _
Public Class CConsumable

#Region "Member"
    Private myName As String
    Private myCurrentLevel As CConsumableCurrentLevel
    Private myType As String
    Private myColor As String
#End Region

    ''' <summary>
    ''' CurrentLevel starts as an empty object so Copy and Equals can call into it without a null
    ''' check.
    ''' </summary>
    Public Sub New()
        myName = ""
        myCurrentLevel = New CConsumableCurrentLevel()
        myType = ""
        myColor = ""
    End Sub


#Region "Property"
    Public Property Name() As String
        Get
            Return myName
        End Get
        Set(ByVal value As String)
            myName = value
        End Set
    End Property

    Public Property CurrentLevel() As CConsumableCurrentLevel
        Get
            Return myCurrentLevel
        End Get
        Set(ByVal value As CConsumableCurrentLevel)
            myCurrentLevel = value
        End Set
    End Property

    Public Property Type() As String
        Get
            Return myType
        End Get
        Set(ByVal value As String)
            myType = value
        End Set
    End Property

    Public Property Color() As String
        Get
            Return myColor
        End Get
        Set(ByVal value As String)
            myColor = value
        End Set
    End Property
#End Region


    Public Function Copy() As CConsumable
        Dim obj As CConsumable = New CConsumable()
        With obj
            .Name = Name
            ' Only the level object needs its own Copy; the three strings are immutable and can be
            ' shared.
            .CurrentLevel = CurrentLevel.Copy()
            .Type = Type
            .Color = Color
        End With
        Return obj
    End Function

    ''' <summary>
    ''' Callers holding a CConsumable reach this typed comparison; list searches through IList use
    ''' Object.Equals instead, which compares references.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CConsumable) As Boolean
        ' objInfo, this object's strings and its CurrentLevel must not be Nothing; the first
        ' mismatch returns False.
        With objInfo
            If Not Name.Equals(.Name) Then
                Return False
            End If
            ' The level is compared second, after Name, by CConsumableCurrentLevel.Equals.
            If Not CurrentLevel.Equals(.CurrentLevel) Then
                Return False
            End If
            If Not Type.Equals(.Type) Then
                Return False
            End If
            ' Color is compared ordinally, so "Black" and "black" count as different.
            If Not Color.Equals(.Color) Then
                Return False
            End If
        End With
        Return True
    End Function
End Class
End Namespace
