' Wraps the RAM list for XML serialization and passes Copy and Equals on to CRamList, so copying
' is deep and equality is the list's ordered, element-by-element comparison.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV42

Namespace AdminInfo.Storage
<XmlType(Namespace:="DataObjectV42.Device.AdminInfo.Storage")> _
Public Class CStorage
    Private myRamList As CRamList = New CRamList
    Public Property RamList() As CRamList
        Get
            Return myRamList
        End Get
        Set(ByVal Value As CRamList)
            myRamList = Value
        End Set
    End Property

    Public Function Copy() As CStorage
        Dim objRtn As CStorage

        objRtn = New CStorage
        With objRtn
            .RamList = RamList.Copy

        End With

        Return objRtn
    End Function

    Public Overloads Function Equals(ByVal objInfo As CStorage) As Boolean
        With objInfo

            ' Returns False when objInfo.RamList is Nothing, because CRamList.Equals checks its
            ' argument first; a Nothing objInfo or a Nothing RamList on this instance throws.
            If Me.RamList.Equals(.RamList) = False Then
                Return False
            End If

        End With

        Return True
    End Function

End Class
End Namespace
