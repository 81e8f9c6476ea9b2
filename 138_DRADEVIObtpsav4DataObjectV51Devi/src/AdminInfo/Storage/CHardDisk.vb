' Describes one disk by name, size and used amount, all kept as text rather than numbers, and
' serves as the element type of the disk list. Copy duplicates the three values and Equals
' compares them ordinally, so "100" and "100.0" count as different.
Option Explicit On 
Option Strict On

Imports System.Xml.Serialization

Namespace AdminInfo.Storage
    <XmlTypeAttribute(Namespace:="DataObjectV51.Device.AdminInfo.Storage")> _
    Public Class CHardDisk
        Private myName As String = ""
        Private mySize As String = ""
        Private myUsed As String = ""

        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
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

        Public Function Copy() As CHardDisk
            Dim data As CHardDisk = New CHardDisk
            With data
                .Name = Name
                .Size = Size
                .Used = Used
            End With
            Return data
        End Function

        ''' <summary>
        ''' Returns False at the first differing value and True only when Name, Size and Used all
        ''' match exactly. The argument must not be Nothing, because its properties are read
        ''' directly.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CHardDisk) As Boolean
            With objInfo
                If Not Name.Equals(.Name) Then Return False
                If Not Size.Equals(.Size) Then Return False
                If Not Used.Equals(.Used) Then Return False
            End With

            Return True
        End Function
    End Class
End Namespace
