' Carries three string status values for a hard disk part and supports value copying and
' field-by-field comparison. The constructor starts every field at an empty string, so Copy and
' Equals can call string methods on a new instance without a null check.
Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus
<XmlType(Namespace:="DataObjectV515s.Device.AdminInfo.PartStatus")> _
Public Class CHdd

    Private myExist As String
    Public Property Exist() As String
        Get
            Return myExist
        End Get
        Set(ByVal Value As String)
            myExist = Value
        End Set
    End Property

    Private myStatus As String
    Public Property Status() As String
        Get
            Return myStatus
        End Get
        Set(ByVal Value As String)
            myStatus = Value
        End Set
    End Property

    Private myTemporaryRescue As String
    Public Property TemporaryRescue() As String
        Get
            Return myTemporaryRescue
        End Get
        Set(ByVal Value As String)
            myTemporaryRescue = Value
        End Set
    End Property

    Public Sub New()
        myExist = ""
        myStatus = ""
        myTemporaryRescue = ""
    End Sub

    ''' <summary>
    ''' Strings are immutable, so copying the references gives an object that later property sets on
    ''' either side do not affect.
    ''' </summary>
    Public Function Copy() As CHdd
        Dim objInfo As New CHdd
        With objInfo
            .Exist = Me.Exist
            .Status = Me.Status
            .TemporaryRescue = Me.TemporaryRescue
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' Compares Exist, Status and TemporaryRescue with String.Equals, which is ordinal and
    ''' case-sensitive, and stops at the first mismatch. objInfo must not be Nothing, and a field on
    ''' this instance set to Nothing raises NullReferenceException.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CHdd) As Boolean
        With objInfo
            If Not Me.Exist.Equals(.Exist) Then
                Return False
            ElseIf Not Me.Status.Equals(.Status) Then
                Return False
            ElseIf Not Me.TemporaryRescue.Equals(.TemporaryRescue) Then
                Return False
            End If
        End With
        Return True
    End Function

End Class

End Namespace
