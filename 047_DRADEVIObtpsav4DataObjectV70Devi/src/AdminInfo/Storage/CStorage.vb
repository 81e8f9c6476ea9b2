' Holds one CRamList, created empty with the object, and makes copies and comparisons of it by
' handing the list to the list's own Copy and Equals.
Imports System
Namespace AdminInfo.Storage
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV70.Device.AdminInfo.Storage")> _
    Public Class CStorage
        Public Sub New()
        End Sub

        Dim myRamList As New CRamList
        Public Property RamList() As CRamList
            Get
                Return myRamList
            End Get
            Set(ByVal Value As CRamList)
                myRamList = Value
            End Set
        End Property

        Public Function Copy() As CStorage
            Dim oCopy As New CStorage
            oCopy.RamList = Me.RamList.Copy
            Return oCopy
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. Two storages are equal when their RAM lists have the same
        ''' count and equal items in the same order.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CStorage) As Boolean
            With objInfo
                If Not Me.RamList.Equals(.RamList) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
