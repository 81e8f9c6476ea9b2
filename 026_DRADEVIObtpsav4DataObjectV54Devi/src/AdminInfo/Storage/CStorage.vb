' Wraps a RAM list as the storage part of the admin info; its Copy and Equals simply hand off to
' CRamList.
Imports System
Imports System.Xml.Serialization

Namespace AdminInfo.Storage
<XmlType(Namespace:="DataObjectV54.Device.AdminInfo.Storage")> _
Public Class CStorage
#Region "Member variables"
    Private myRamList As New CRamList
#End Region

#Region "Properties"
    Public Property RamList() As CRamList
        Get
            Return myRamList
        End Get
        Set(ByVal Value As CRamList)
            myRamList = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' RamList must be non-Nothing here, since its Copy is called directly.
    ''' </summary>
    Public Function Copy() As CStorage
        Dim objClone As New CStorage

        With objClone
            .RamList = Me.RamList.Copy()
        End With

        Return objClone
    End Function

    ''' <summary>
    ''' If the other side's RamList is Nothing, CRamList.Equals returns False rather than failing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CStorage) As Boolean
        Dim objTarget As CStorage = objInfo

        If Me.RamList.Equals(objTarget.RamList) = False Then Return False

        Return True
    End Function
End Class
End Namespace
