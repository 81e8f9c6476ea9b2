Imports System.Collections.Generic
Imports System.Xml.Serialization

Namespace AdminInfo.Storage

    '''-----------------------------------------------------------------------------
    ''' Project	 : Data Object
    ''' Class	 : Storage.CRam
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Ram information
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
#Region "CRamClass"
    <XmlType(Namespace:="DataObjectV521.Device.AdminInfo.Storage")> _
    Public Class CRam

        ''' <summary>
        ''' Memory Type {RAMDISK,ROM}
        ''' </summary>
        Private myStorageType As String
        ''' <summary>
        ''' Ram Size {0-9}
        ''' </summary>
        Private mySize As String
        ''' <summary>
        ''' Used Space {0-9}
        ''' </summary>
        Private myUsed As String

        ''' <summary>
        ''' Memory Type {RAMDISK,ROM}
        ''' </summary>
        Public Property StorageType() As String
            Get
                Return myStorageType
            End Get
            Set(ByVal value As String)
                myStorageType = value
            End Set
        End Property

        ''' <summary>
        ''' Ram Size {0-9}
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
        ''' Used Space {0-9}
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
        ''' <remarks>
        ''' </remarks>
        Public Sub New()
            myStorageType = ""
            mySize = ""
            myUsed = ""
        End Sub

        ''' <summary>
        ''' Make deep copy of the object.
        ''' </summary>
        ''' <returns>
        ''' </returns>
        ''' <remarks>
        ''' </remarks>
        Public Function Copy() As CRam
            Dim objInfo As New CRam
            With objInfo
                'primitive
                .StorageType = Me.StorageType
                .Size = Me.Size
                .Used = Me.Used
            End With
            Return objInfo

        End Function
        ''' <summary>
        ''' Compare the specified object with the another CRam object.
        ''' </summary>
        ''' <param name="objInfo">
        ''' The CRam object to compare.
        ''' </param>
        ''' <returns>
        ''' </returns>
        Public Overloads Function Equals(ByVal objInfo As CRam) As Boolean
            With objInfo
                'primitive
                If Not Me.StorageType.Equals(.StorageType) Then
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


    '''-----------------------------------------------------------------------------
    ''' Project	 : Data Object
    ''' Class	 : Storage.CRamList
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' List for CRam objects
    ''' Implements a strongly typing collection of CRam
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
#Region "CRamList"
    <XmlType(Namespace:="DataObjectV521.Device.AdminInfo.Storage")> _
    Public Class CRamList
        Inherits CollectionBase

        ''' <summary>
        ''' Constractor
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' CRam object 
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CRam
            Get
                Return CType(MyBase.List(index), CRam)
            End Get
            Set(ByVal Value As CRam)
                MyBase.List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Add CRam object
        ''' </summary>
        ''' <param name="value">
        ''' </param>
        ''' <returns>
        ''' </returns>
        Public Function Add(ByVal value As CRam) As Integer
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' Returns the index of a specified object in the collection.
        ''' </summary>
        ''' <param name="value">
        ''' The object to locate in the collection.
        ''' </param>
        ''' <returns>The index of the specified object in the collection, 
        ''' if found; otherwise, -1.
        ''' </returns>
        Public Function IndexOf(ByVal value As CRam) As Integer
            Return MyBase.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' Insert CRam object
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
        Public Sub Insert(ByVal index As Integer, ByVal value As CRam)
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Remove CRam object
        ''' </summary>
        ''' <param name="value">
        ''' </param>
        Public Sub Remove(ByVal value As CRam)
            MyBase.List.Remove(value)
        End Sub

        ''' <summary>
        ''' Determine whether the specified object is in the collection
        ''' </summary>
        ''' <param name="value">
        ''' The object to locate in the object collection.
        ''' </param>
        ''' <returns>
        ''' </returns>
        Public Function Contains(ByVal value As CRam) As Boolean
            Return MyBase.List.Contains(value)
        End Function
        ''' <summary>
        ''' Make deep copy of the object.
        ''' </summary>
        ''' <returns>
        ''' </returns>
        ''' <remarks>
        ''' </remarks>
        Public Function Copy() As CRamList
            Dim objInfoList As New CRamList

            With objInfoList
                Dim n As Integer
                For n = 0 To Me.Count - 1
                    .Add(Me.Item(n).Copy)
                Next
            End With
            Return objInfoList
        End Function

        ''' <summary>
        ''' Compare the specified object with the another CRamList object.
        ''' </summary>
        ''' <param name="objInfo">The CRamList object to compare.</param>
        ''' <returns>
        ''' </returns>
        Public Overloads Function Equals(ByVal objInfo As CRamList) As Boolean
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
