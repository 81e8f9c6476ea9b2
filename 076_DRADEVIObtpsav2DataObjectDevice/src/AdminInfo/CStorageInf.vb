' Bundles a storage object and a hard-disk list into one XML-serializable record. Copy and Equals
' each hand the work to the same method on both children. Both children are created when the
' record is built, so a new instance can be copied or compared right away without setting either
' property.
Imports System.Xml.Serialization

Namespace AdminInfo
    <XmlType(Namespace:="DataObject.Device.AdminInfo")> _
    Public Class CStorageInf
#Region " Constructor "
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region " Copy "
        ''' <summary>
        ''' The new record is filled with whatever each child's own Copy returns. How deep the
        ''' duplicate goes therefore depends on those child methods.
        ''' </summary>
        Public Function Copy() As CStorageInf
            Dim objInfo As New CStorageInf
            With objInfo
                .Storage = Me.Storage.Copy
                .HardDiskList = Me.HardDiskList.Copy
            End With
            Return objInfo
        End Function

#End Region

#Region " Equals "
        Public Overloads Function Equals( _
                ByVal objInfo As CStorageInf) As Boolean
            ' objInfo must not be Nothing, and neither child on this side may have been set to
            ' Nothing, because each check calls Equals on this instance's child. Storage is
            ' checked before HardDiskList, and the first mismatch returns False.
            With objInfo
                ' Storage
                If (Not (Me.Storage.Equals(.Storage))) Then
                    Return False
                End If
                ' HardDiskList
                If (Not (Me.HardDiskList.Equals(.HardDiskList))) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

#Region " Field "
        ''' <summary>
        ''' Both fields are built up front so that Copy and Equals can call into them without a null
        ''' check.
        ''' </summary>
        Private myStorage As New Storage.CStorage
        Private myHardDiskList As New Storage.CHardDiskList
#End Region

#Region " Property "
        Public Property Storage() As Storage.CStorage
            Get
                Return myStorage
            End Get
            Set(ByVal Value As Storage.CStorage)
                myStorage = Value
            End Set
        End Property

        Public Property HardDiskList() As Storage.CHardDiskList
            Get
                Return myHardDiskList
            End Get
            Set(ByVal Value As Storage.CHardDiskList)
                myHardDiskList = Value
            End Set
        End Property
#End Region

    End Class

End Namespace
