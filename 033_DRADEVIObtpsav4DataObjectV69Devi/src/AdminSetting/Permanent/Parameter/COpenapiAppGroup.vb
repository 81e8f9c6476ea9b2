' Holds one app group's index, on/off switches for icon registration and enabling, its name and
' icon data, with Boolean views over the two switches.
Imports System.Xml.Serialization


Namespace AdminSetting.Permanent.Parameter
Public Class COpenapiAppGroup
    Public Const COMMON_ON As String = "On"
    Public Const COMMON_OFF As String = "Off"

    ''' <summary>
    ''' Index is text, "0" by default; Equals compares it as text, so "0" and "00" differ.
    ''' </summary>
    Public Property Index As String
    Public Property IconRegistration As String
    Public Property Enable As String
    Public Property GroupName As String

    ''' <summary>
    ''' Ignored by the XML serializer but included in Copy and Equals.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IconData As String

    Public Sub New()
        Index = "0"
        IconRegistration = COMMON_OFF
        Enable = COMMON_OFF
        GroupName = ""
        IconData = ""
    End Sub
    Public Function Copy() As COpenapiAppGroup
        Dim target As New COpenapiAppGroup
        With target
            .Index = Me.Index
            .IconRegistration = Me.IconRegistration
            .Enable = Me.Enable
            .GroupName = Me.GroupName
            .IconData = Me.IconData
        End With
        Return target
    End Function
    ''' <summary>
    ''' Ordinal comparison of all five fields in declaration order; objInfo must not be Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As COpenapiAppGroup) As Boolean
        With objInfo
            If Not Me.Index.Equals(.Index) Then
                Return False
            End If
            If Not Me.IconRegistration.Equals(.IconRegistration) Then
                Return False
            End If
            If Not Me.Enable.Equals(.Enable) Then
                Return False
            End If
            If Not Me.GroupName.Equals(.GroupName) Then
                Return False
            End If
            If Not Me.IconData.Equals(.IconData) Then
                Return False
            End If
        End With
        Return True
    End Function

    <XmlIgnore()> _
    Public Property IsIconRegistration() As Boolean
        Get
            ' Calling Equals on the constant means a Nothing IconRegistration reads as False
            ' instead of throwing; only the exact text On gives True.
            If COMMON_ON.Equals(Me.IconRegistration) Then
                Return True
            End If
            Return False
        End Get
        Set(ByVal value As Boolean)
            ' Setters store only the On or Off constants, so a value written here always reads
            ' back the same way.
            If value = True Then
                Me.IconRegistration = COMMON_ON
            Else
                Me.IconRegistration = COMMON_OFF
            End If
        End Set
    End Property

    <XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' Unlike the icon switch, this calls Equals on the field itself, so Enable must not be
            ' Nothing here.
            If Me.Enable.Equals(COMMON_ON) Then
                Return True
            End If
            Return False
        End Get
        Set(ByVal value As Boolean)
            If value = True Then
                Me.Enable = COMMON_ON
            Else
                Me.Enable = COMMON_OFF
            End If
        End Set
    End Property

End Class
End Namespace
