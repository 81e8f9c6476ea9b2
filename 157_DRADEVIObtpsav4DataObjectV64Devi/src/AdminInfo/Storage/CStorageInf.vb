' Groups a storage body and a hard-disk list into one object. It is copied and compared by passing
' each job to the two parts in turn. The constructor fills both parts so that Copy and Equals can
' call into them directly.
Imports System.Xml.Serialization

Namespace AdminInfo.Storage
    ''' <summary>
    ''' 本体
    ''' </summary>
    <XmlType(Namespace:="DataObjectV64.Device.AdminInfo.Storage")> _
    Public Class CStorageInf
#Region "Property"
        Private myStorage As CStorage
        Public Property Storage() As CStorage
            Get
                Return myStorage
            End Get
            Set(ByVal Value As CStorage)
                myStorage = Value
            End Set
        End Property

        Private myHardDiskList As CHardDiskList
        Public Property HardDiskList() As CHardDiskList
            Get
                Return myHardDiskList
            End Get
            Set(ByVal Value As CHardDiskList)
                myHardDiskList = Value
            End Set
        End Property
#End Region

#Region "Function"
        Public Sub New()
            myStorage = New CStorage
            myHardDiskList = New CHardDiskList
        End Sub
        ''' <summary>
        ''' Both parts must be non-Nothing, because each part's Copy is called unconditionally. The
        ''' result holds the part objects returned by those calls, not the defaults made by its
        ''' constructor.
        ''' </summary>
        Public Function Copy() As CStorageInf
            Dim objNew As New CStorageInf
            With objNew
                .Storage = Me.Storage.Copy()
                .HardDiskList = Me.HardDiskList.Copy()
            End With
            Return objNew
        End Function
        ''' <summary>
        ''' Compares the storage body first and stops at the first mismatch, so the hard-disk lists
        ''' are compared only when the bodies are equal. The argument must not be Nothing, since its
        ''' members are read without a check.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CStorageInf) As Boolean
            With objInfo
                If Not Me.Storage.Equals(.Storage) Then
                    Return False
                End If
                If Not Me.HardDiskList.Equals(.HardDiskList) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
