' Pairs a desired and a current value as strings, serialized as Zone. Copy duplicates both, and
' Equals is True only when both match ordinally.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.Parameter
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
<XmlType("Zone")> _
Public Class CZone

    Public Sub New()
        MyBase.New()
    End Sub
    Public Shadows Function Copy() As CZone
        Dim _Obj As New CZone
        With _Obj
            .Desired = Me.Desired
            .Current = Me.Current
        End With
        Return _Obj
    End Function

    ''' <summary>
    ''' objInfo and both fields must be non-Nothing, or the comparison throws
    ''' NullReferenceException.
    ''' </summary>
    Public Shadows Function Equals(ByVal objInfo As CZone) As Boolean
        With objInfo
            If Not (Me.Desired.Equals(.Desired)) Then Return False
            If Not (Me.Current.Equals(.Current)) Then Return False
        End With
        Return True
    End Function

#Region "Property"
    Private myDesired As String = ""
    Public Property Desired() As String
        Get
            Return myDesired
        End Get
        Set(ByVal value As String)
            myDesired = value
        End Set
    End Property

    Private myCurrent As String = ""
    Public Property Current() As String
        Get
            Return myCurrent
        End Get
        Set(ByVal value As String)
            myCurrent = value
        End Set
    End Property
#End Region
End Class
End Namespace
