' Bundles a storage description and a hard disk list into one XML-serializable value. Copy and
' Equals work member by member and hand each child to that child's own Copy and Equals. Both
' children start as new instances, so a default object can be copied or compared without any
' setup.
Option Strict On

Imports Task.Serialization.Serializer

Namespace AdminInfo

    ''' <summary>
    ''' storage information
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device.AdminInfo")> Public Class CStorageInf

        'get/set
        Private myStorage As New Storage.CStorage
        ''' <summary>
        ''' Gets or sets the Storage.
        ''' </summary>
        ''' <value>The Storage.</value>
        ''' <returns>The Storage.</returns>
        Public Property Storage() As AdminInfo.Storage.CStorage
            Get
                Return (Me.myStorage)
            End Get
            Set(ByVal value As AdminInfo.Storage.CStorage)
                Me.myStorage = value
            End Set
        End Property

        ''' <summary>
        ''' Like the storage field, it is created up front because Copy and Equals call members on
        ''' it. Setting the property to Nothing would make both methods fail.
        ''' </summary>
        Private myHardDiskList As New Storage.CHardDiskList
        ''' <summary>
        ''' Gets or sets the HardDiskList.
        ''' </summary>
        ''' <value>The HardDiskList.</value>
        ''' <returns>The HardDiskList.</returns>
        Public Property HardDiskList() As Storage.CHardDiskList
            Get
                Return (Me.myHardDiskList)
            End Get
            Set(ByVal value As Storage.CHardDiskList)
                Me.myHardDiskList = value
            End Set
        End Property


        Public Sub New()
        End Sub

        ''' <summary>
        ''' Fills a fresh instance through the property setters with whatever each child's Copy
        ''' returns. Those child methods decide how deep the result goes.
        ''' </summary>
        Public Function Copy() As CStorageInf
            Dim objNewInfo As New CStorageInf

            objNewInfo.Storage = Me.Storage.Copy   'V51
            objNewInfo.HardDiskList = Me.HardDiskList.Copy   'V51

            Return objNewInfo
        End Function

        ''' <summary>
        ''' Returns False at the first child that differs. The argument and its children are read
        ''' without a Nothing check, so callers must pass a populated instance.
        ''' </summary>
        Public Overloads Function [Equals](ByVal objInfo As CStorageInf) As Boolean
            Dim compareInfo As CStorageInf = objInfo

            If Me.Storage.Equals(compareInfo.Storage) = False Then
                Return False
            End If
            If Me.HardDiskList.Equals(compareInfo.HardDiskList) = False Then
                Return False
            End If

            compareInfo = Nothing
            Return True
        End Function

    End Class

End Namespace
