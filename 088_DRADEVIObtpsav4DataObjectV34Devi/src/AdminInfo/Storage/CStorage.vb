' Wraps a CRamList, created empty by the constructor, and passes Copy and Equals through to it, so
' copies get their own list of copied CRam items.
Namespace AdminInfo.Storage

<Xml.Serialization.XmlType(NameSpace:="DataObjectV34.Device.AdminInfo.Storage")> _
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

#Region "Constructor"
    Public Sub New()
        myRamList = New CRamList
    End Sub
#End Region

#Region "Copy"
    Public Function Copy() As CStorage
        Dim objNew As New CStorage
        With objNew
            .RamList = RamList.Copy
        End With

        Return objNew
    End Function
#End Region

#Region "Equals"
    ''' <summary>
    ''' objInfo and this object's RamList must not be Nothing. A Nothing RamList on objInfo gives
    ''' False from CRamList.Equals.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CStorage) As Boolean

        With objInfo
            If RamList.Equals(.RamList) = False Then Return False
        End With

        Return True

    End Function
#End Region

End Class
End Namespace
