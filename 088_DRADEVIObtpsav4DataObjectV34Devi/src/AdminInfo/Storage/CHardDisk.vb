' Describes one hard disk by name, size and used amount, all as unparsed strings, with a
' field-by-field Copy and Equals. CHardDiskList stores these objects and relies on both methods.
Namespace AdminInfo.Storage

<Xml.Serialization.XmlType(NameSpace:="DataObjectV34.Device.AdminInfo.Storage")> _
Public Class CHardDisk
#Region "Property"
    Private myName As String
    Public Property Name() As String
        Get
            Return myName
        End Get
        Set(ByVal Value As String)
            myName = Value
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
    ''' Fields start as "" so Equals can call .Equals on each one.
    ''' </summary>
    Public Sub New()
        myName = ""
        mySize = ""
        myUsed = ""

    End Sub
#End Region

#Region "Copy"
    Public Function Copy() As CHardDisk
        Dim objNew As New CHardDisk
        With objNew
            .Name = Name
            .Size = Size
            .Used = Used
        End With

        Return objNew
    End Function
#End Region

#Region "Equals"
    ''' <summary>
    ''' Compares Name, Size and Used in order with case-sensitive String.Equals, so a Size of "a"
    ''' and a Size of "A" differ. objInfo must not be Nothing. This overloads rather than overrides
    ''' Object.Equals.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CHardDisk) As Boolean

        With objInfo
            If Name.Equals(.Name) = False Then Return False
            If Size.Equals(.Size) = False Then Return False
            If Used.Equals(.Used) = False Then Return False

        End With

        Return True

    End Function
#End Region

End Class
End Namespace
