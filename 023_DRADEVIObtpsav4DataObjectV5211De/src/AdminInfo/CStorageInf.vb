' Groups a storage object and a hard disk list into one XML-serializable value, with a deep Copy
' and a member-wise Equals. The constructor fills both members, so Copy and Equals can call into
' them without checking for Nothing. Assigning Nothing through either setter makes those later
' calls throw NullReferenceException.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminInfo.Storage

Namespace AdminInfo

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV5211.Device.AdminInfo")> _
    Public Class CStorageInf
        Private myStorage As CStorage
        Private myHardDiskList As CHardDiskList

        Public Property Storage() As CStorage
            Get
                Return myStorage
            End Get
            Set(ByVal value As CStorage)
                myStorage = value
            End Set
        End Property

        Public Property HardDiskList() As CHardDiskList
            Get
                Return myHardDiskList
            End Get
            Set(ByVal value As CHardDiskList)
                myHardDiskList = value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer creates instances through this public parameterless constructor.
        ''' </summary>
        Public Sub New()
            myStorage = New CStorage
            myHardDiskList = New CHardDiskList
        End Sub

        ''' <summary>
        ''' Each member is duplicated through its own Copy, so changing the result leaves this
        ''' instance untouched.
        ''' </summary>
        Public Function Copy() As CStorageInf
            Dim objNewInfo As New CStorageInf

            With objNewInfo
                .Storage = Me.Storage.Copy
                .HardDiskList = Me.HardDiskList.Copy
            End With
            Return objNewInfo
        End Function

        ''' <summary>
        ''' Returns False at the first member whose own Equals reports a difference; the hard disk
        ''' list is only compared once storage has matched.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CStorageInf) As Boolean

            With objInfo

                If Me.Storage.Equals(.Storage) = False Then
                    Return False
                End If

                If Me.HardDiskList.Equals(.HardDiskList) = False Then
                    Return False
                End If

            End With

            Return True

        End Function

    End Class

End Namespace
