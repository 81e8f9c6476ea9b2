Imports System.Collections.Generic
Imports System.Xml.Serialization

Namespace AdminInfo.Storage
#Region "CHardDisk Class"
    '''-----------------------------------------------------------------------------
    ''' Project	 : Data Object
    ''' Class	 : Storage.CHardDisk
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' HardDisk information
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV521.Device.AdminInfo.Storage")> _
    Public Class CHardDisk
        ''' <summary>
        ''' HardDisk name 
        ''' </summary>
        Private myName As String
        ''' <summary>
        ''' Total Disk Space
        ''' </summary>
        ''' <remarks>
        ''' {0-9}
        ''' </remarks>
        Private mySize As String
        ''' <summary>
        ''' Used Disk Space
        ''' </summary>
        ''' <remarks>
        ''' {0-9}
        ''' </remarks>
        Private myUsed As String

        ''' <summary>
        ''' HardDisk name
        ''' </summary>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        ''' <summary>
        ''' Total Disk Space   {0-9}
        ''' </summary>
        Public Property Size() As String
            Get
                Return mySize
            End Get
            Set(ByVal value As String)
                mySize = value
            End Set
        End Property

        ''' <summary>
        ''' Used Disk Space {0-9}
        ''' </summary>
        Public Property Used() As String
            Get
                Return myUsed
            End Get
            Set(ByVal value As String)
                myUsed = value
            End Set
        End Property

        ''' <summary>
        ''' Constractor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            myName = ""
            mySize = ""
            myUsed = ""
        End Sub

        ''' <summary>
        ''' Make deep copy of the object.
        ''' </summary>
        ''' <returns>
        ''' </returns>
        Public Function Copy() As CHardDisk
            Dim objInfo As New CHardDisk
            With objInfo
                'primitive
                .Name = Me.Name
                .Size = Me.Size
                .Used = Me.Used
            End With
            Return objInfo

        End Function

        ''' <summary>
        ''' Compare the specified object with the another CHardDisk object
        ''' </summary>
        ''' <param name="objInfo">
        ''' The CHardDisk object to compare
        ''' </param>
        ''' <returns>
        ''' </returns>
        Public Overloads Function Equals(ByVal objInfo As CHardDisk) As Boolean
            With objInfo
                'primitive
                If Not Me.Name.Equals(.Name) Then
                    Return False
                End If
                If Not Me.Size.Equals(.Size) Then
                    Return False
                End If
                If Not Me.Used.Equals(.Used) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
#End Region


#Region "CHardDiskList Class"
    '''-----------------------------------------------------------------------------
    ''' Project	 : Data Object
    ''' Class	 : Storage.CHardDiskList
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' List for CHardDisk objects
    ''' Implements a strongly typing collection of CHardDisk
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV521.Device.AdminInfo.Storage")> _
    Public Class CHardDiskList
        Inherits CollectionBase

        ''' <summary>
        ''' constractor
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' CHardDisk object 
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CHardDisk
            Get
                Return CType(MyBase.List(index), CHardDisk)
            End Get
            Set(ByVal Value As CHardDisk)
                MyBase.List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Add CHardDisk object
        ''' </summary>
        ''' <param name="value">
        ''' </param>
        ''' <returns>
        ''' </returns>
        Public Function Add(ByVal value As CHardDisk) As Integer
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' Returns the index of a specified object in the collection.
        ''' </summary>
        ''' <param name="value">
        ''' The object to locate in the collection.
        ''' </param>
        ''' <returns>
        ''' The index of the specified object in the collection, 
        ''' if found; otherwise, -1.
        ''' </returns>
        Public Function IndexOf(ByVal value As CHardDisk) As Integer
            Return MyBase.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' Insert CHardDisk object
        ''' </summary>
        ''' <param name="index">
        ''' the index at which to insert.
        ''' </param>
        ''' <param name="value">
        ''' the object to insert.
        ''' </param>
        ''' <remarks>
        ''' If index is equal to Count, then value is appended to the end of the collection.
        ''' </remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CHardDisk)
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Remove CHardDisk object
        ''' </summary>
        ''' <param name="value">
        ''' The object to remove from the collection.
        ''' </param>
        ''' <remarks>
        ''' The specified object must be in the collection. 
        ''' Otherwise, an exception is raised. 
        ''' This method internally uses the IndexOf method to locate 
        ''' the specified object to remove and the RemoveAt method to 
        ''' remove the object.
        ''' All the elements that follow the object value 
        ''' are moved up to occupy the vacated spot, 
        ''' and the Count for the collection is decreased by one.
        ''' </remarks>
        Public Sub Remove(ByVal value As CHardDisk)
            MyBase.List.Remove(value)
        End Sub

        ''' <summary>
        ''' Determine whether the specified object is in the collection
        ''' </summary>
        ''' <param name="value">
        ''' The object to locate in the object collection.
        ''' </param>
        ''' <returns>True or False</returns>
        Public Function Contains(ByVal value As CHardDisk) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' Make deep copy of the object.
        ''' </summary>
        ''' <returns>
        ''' </returns>
        Public Function Copy() As CHardDiskList
            Dim objInfoList As New CHardDiskList

            With objInfoList
                Dim n As Integer
                For n = 0 To Me.Count - 1
                    .Add(Me.Item(n).Copy)
                Next
            End With
            Return objInfoList
        End Function

        ''' <summary>
        ''' Compare the specified object with the another CHardDiskList object
        ''' </summary>
        ''' <param name="objInfo">
        ''' The CHardDiskList object to compare
        ''' </param>
        ''' <returns>
        ''' </returns>
        Public Overloads Function Equals(ByVal objInfo As CHardDiskList) As Boolean
            With objInfo
                If (objInfo Is Nothing) Then
                    Return False
                End If
                If (objInfo.Count <> Me.Count) Then
                    Return False
                End If
                Dim cnt As Integer
                For cnt = 0 To Me.Count - 1
                    If Not objInfo.Item(cnt).Equals(Me.Item(cnt)) Then
                        Return False
                    End If
                Next
            End With
            Return True
        End Function
    End Class
#End Region

End Namespace
