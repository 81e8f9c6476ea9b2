' Wraps a CRamList so the memory entries appear as one serialized element under the
' DataObjectV401.Device.AdminInfo.Storage namespace. Copy and Equals hand off to the list's own
' Copy and Equals.
Option Strict On
Option Explicit On

Imports System.Xml

Namespace AdminInfo.Storage
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device.AdminInfo.Storage")> _
Public Class CStorage

#Region "Const"

#End Region

#Region "Variable"
    Public Property RamList() As CRamList
        Get
            Return myRamList
        End Get
        Set(ByVal Value As CRamList)
            myRamList = Value
        End Set
    End Property
    ''' <summary>
    ''' Starts as an empty list, so Copy and Equals work on a new instance. If a caller sets it to
    ''' Nothing, both will fail.
    ''' </summary>
    Private myRamList As New CRamList
#End Region

#Region "Generate Method"
    Public Sub New()

    End Sub
#End Region

#Region "Copy"
    Public Function Copy() As CStorage
        Dim objCopy As New CStorage
        With objCopy
            .RamList = Me.RamList.Copy()
        End With
        Return objCopy
    End Function
#End Region

#Region "Equals"
    Public Overloads Function Equals(ByVal objInfo As CStorage) As Boolean
        Dim obj As CStorage = objInfo

        ' Delegates to CRamList.Equals, which returns False when the argument's list is Nothing.
        If Me.RamList.Equals(obj.RamList) = False Then Return False

        Return True
    End Function

#End Region
End Class
End Namespace
