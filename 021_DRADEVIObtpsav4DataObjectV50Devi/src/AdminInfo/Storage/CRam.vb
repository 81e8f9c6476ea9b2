' Describes one memory entry by storage type, size and used amount as strings. CRamList collects,
' copies and compares these entries.
Option Explicit On 
Option Strict On

Imports System.Xml.Serialization

Namespace AdminInfo.Storage
    <XmlTypeAttribute(Namespace:="DataObjectV50.Device.AdminInfo.Storage")> _
    Public Class CRam
        ''' <summary>
        ''' The empty-string defaults let Equals call String.Equals on its own values without a null
        ''' check.
        ''' </summary>
        Private myStorageType As String = ""
        Private mySize As String = ""
        Private myUsed As String = ""

        Public Property StorageType() As String
            Get
                Return myStorageType
            End Get
            Set(ByVal value As String)
                myStorageType = value
            End Set
        End Property

        Public Property Size() As String
            Get
                Return mySize
            End Get
            Set(ByVal value As String)
                mySize = value
            End Set
        End Property

        Public Property Used() As String
            Get
                Return myUsed
            End Get
            Set(ByVal value As String)
                myUsed = value
            End Set
        End Property

        Public Sub New()
        End Sub

        Public Function Copy() As CRam
            Dim data As CRam = New CRam
            With data
                .StorageType = StorageType
                .Size = Size
                .Used = Used
            End With
            Return data
        End Function

        ''' <summary>
        ''' Compares StorageType, Size and Used ordinally and case-sensitively and returns False at
        ''' the first difference. For example, Size "512" against "512 " differs because of the
        ''' trailing space. A Nothing objInfo throws.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CRam) As Boolean
            With objInfo
                If Not StorageType.Equals(.StorageType) Then Return False
                If Not Size.Equals(.Size) Then Return False
                If Not Used.Equals(.Used) Then Return False
            End With

            Return True
        End Function
    End Class
End Namespace
