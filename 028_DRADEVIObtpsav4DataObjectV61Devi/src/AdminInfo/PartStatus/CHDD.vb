' Keeps a hard disk's existence, status and temporary-rescue values as XML-serialized strings,
' plus a Boolean view of the existence value that XML skips. The constructor sets all three
' strings to empty, so Copy and Equals can call into them without Nothing checks.
Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus
''' <summary>
''' Holds the hard disk status as raw strings; only IsExist reads one of them.
''' </summary>
<XmlType(Namespace := "DataObjectV61.Device.AdminInfo.PartStatus")> _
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

    <XmlIgnore()> Public Property IsExist As Boolean
        Get
            ' Nothing and empty both read as False, and this check comes first because ToUpper
            ' would throw on Nothing.
            If String.IsNullOrEmpty(myExist) Then
                Return False
            End If

            ' The match ignores case against "True", so "true" and "TRUE" give True, while "yes"
            ' or "1" give False.
            If Me.myExist.ToUpper().Equals(Boolean.TrueString.ToUpper()) Then
                Return True

            End If
            Return False

        End Get
        Set(value As Boolean)
            ' CStr writes "True" or "False", and the getter reads either value back unchanged.
            Me.myExist = CStr(value)
        End Set
    End Property

    Public Sub New()
        myExist = ""
        myStatus = ""
        myTemporaryRescue = ""
    End Sub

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
    ''' String.Equals is ordinal and case-sensitive, so "true" and "True" differ here even though
    ''' IsExist reads both as True. objInfo must not be Nothing.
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
