' Describes one RAM entry by storage type, size and used amount as unparsed strings, with the
' field-by-field Copy and Equals that CRamList and CStorage call.
Namespace AdminInfo.Storage

<Xml.Serialization.XmlType(NameSpace:="DataObjectV34.Device.AdminInfo.Storage")> _
Public Class CRam
#Region "Property"
    Private myStorageType As String
    Public Property StorageType() As String
        Get
            Return myStorageType
        End Get
        Set(ByVal Value As String)
            myStorageType = Value
        End Set
    End Property

    Private mySize As String
    Public Property Size() As String
        Get
            Return mySize
        End Get
        Set(ByVal Value As String)
            mySize = Value
        End Set
    End Property

    Private myUsed As String
    Public Property Used() As String
        Get
            Return myUsed
        End Get
        Set(ByVal Value As String)
            myUsed = Value
        End Set
    End Property
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Fields start as "" so Equals can call .Equals on each one without a Nothing check.
    ''' </summary>
    Public Sub New()
        myStorageType = ""
        mySize = ""
        myUsed = ""

    End Sub
#End Region

#Region "Copy"
    Public Function Copy() As CRam
        Dim objNew As New CRam
        With objNew
            .StorageType = StorageType
            .Size = Size
            .Used = Used
        End With

        Return objNew
    End Function
#End Region

#Region "Equals"
    ''' <summary>
    ''' Compares StorageType, Size and Used in order with case-sensitive String.Equals and stops at
    ''' the first mismatch. objInfo must not be Nothing. Object-typed callers still get reference
    ''' equality, because this is an overload.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CRam) As Boolean

        With objInfo
            If StorageType.Equals(.StorageType) = False Then Return False
            If Size.Equals(.Size) = False Then Return False
            If Used.Equals(.Used) = False Then Return False

        End With

        Return True

    End Function
#End Region

End Class
End Namespace
