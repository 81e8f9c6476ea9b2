' Wraps the list of memory entries as the storage section and passes Copy and Equals through to
' CRamList.
Option Explicit On 
Option Strict On

Imports System.Xml.Serialization

Namespace AdminInfo.Storage
    <XmlTypeAttribute(Namespace:="DataObjectV50.Device.AdminInfo.Storage")> _
    Public Class CStorage
        ''' <summary>
        ''' Starts as an empty list so Copy and Equals can call into it. A setter that assigns
        ''' Nothing makes both throw.
        ''' </summary>
        Private myRamList As New CRamList

        Public Property RamList() As CRamList
            Get
                Return myRamList
            End Get
            Set(ByVal value As CRamList)
                myRamList = value
            End Set
        End Property

        Public Sub New()
        End Sub

        Public Function Copy() As CStorage
            Dim data As CStorage = New CStorage
            With data
                .RamList = RamList.Copy
            End With
            Return data
        End Function

        ''' <summary>
        ''' objInfo itself must not be Nothing, but a Nothing RamList on it only gives False through
        ''' CRamList.Equals.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CStorage) As Boolean
            With objInfo
                If Not RamList.Equals(.RamList) Then Return False
            End With

            Return True
        End Function
    End Class
End Namespace
