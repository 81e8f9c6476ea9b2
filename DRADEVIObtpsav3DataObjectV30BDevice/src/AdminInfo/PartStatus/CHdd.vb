' Holds three string fields for existence, status and temporary rescue state, serialized under the
' PartStatus namespace. Copy assigns each field to a new instance, and Equals compares the fields
' in order.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.Certificate

Namespace AdminInfo.PartStatus
    <XmlType(Namespace:="DataObjectV30B.Device.AdminInfo.PartStatus")> Public Class CHdd

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Fields start as empty strings, so Equals on a fresh instance can call String.Equals
        ''' without a Nothing check.
        ''' </summary>
        Private myExist As String = ""
        Public Property Exist() As String
            Get
                Return myExist
            End Get
            Set(ByVal Value As String)
                myExist = Value
            End Set
        End Property
        Private myStatus As String = ""
        Public Property Status() As String
            Get
                Return myStatus
            End Get
            Set(ByVal Value As String)
                myStatus = Value
            End Set
        End Property
        Private myTemporaryRescue As String = ""
        Public Property TemporaryRescue() As String
            Get
                Return myTemporaryRescue
            End Get
            Set(ByVal Value As String)
                myTemporaryRescue = Value
            End Set
        End Property
        Public Function Copy() As CHdd
            Dim objInfo As New CHdd
            With objInfo
                .Exist = Exist
                .Status = Status
                .TemporaryRescue = TemporaryRescue
            End With
            Return objInfo
        End Function

        Public Overloads Function Equals(ByVal objInfo As CHdd) As Boolean
            With objInfo
                ' The comparison is ordinal and case-sensitive and stops at the first field that
                ' differs. objInfo must not be Nothing.
                If Not Exist.Equals(.Exist) Then Return False
                If Not Status.Equals(.Status) Then Return False
                If Not TemporaryRescue.Equals(.TemporaryRescue) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
