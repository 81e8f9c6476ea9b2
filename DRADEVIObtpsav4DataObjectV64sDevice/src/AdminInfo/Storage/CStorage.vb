' Wraps one CRamList of storage information, created empty in the constructor so RamList is never
' Nothing unless it is set so. Copy and Equals delegate to CRamList's Copy and Equals.
Imports System.Xml.Serialization

Namespace AdminInfo.Storage
    ''' <summary>
    ''' 本体
    ''' </summary>
    <XmlType(Namespace:="DataObjectV64s.Device.AdminInfo.Storage")> _
    Public Class CStorage
#Region "Property"
        Private myRamList As CRamList
        Public Property RamList() As CRamList
            Get
                Return myRamList
            End Get
            Set(ByVal Value As CRamList)
                myRamList = Value
            End Set
        End Property
#End Region

#Region "Function"
        Public Sub New()
            myRamList = New CRamList
        End Sub
        Public Function Copy() As CStorage
            Dim objNew As New CStorage
            With objNew
                .RamList = Me.RamList.Copy()
            End With
            Return objNew
        End Function
        ''' <summary>
        ''' objInfo must not be Nothing. A Nothing RamList on the other side gives False through
        ''' CRamList.Equals, while one on this side throws.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CStorage) As Boolean
            With objInfo
                If Not Me.RamList.Equals(.RamList) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region
    End Class
End Namespace
