Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' TSI setting list
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> Public Class CTsiCollection
        Inherits CollectionBase

        ''' <summary>
        ''' Default constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.New()
        End Sub
        ''' <summary>
        ''' 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CTsiSetting
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return CType(List(index), CTsiSetting)
            End Get
            Set(ByVal Value As CTsiSetting)
                List(index) = Value
            End Set
        End Property
        ''' <summary>
        ''' Add a object
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CTsiSetting) As Integer
            ' CollectionBase validation rejects Nothing with ArgumentNullException, so no stored
            ' element is Nothing. The return value is the position of the new item.
            Return (List.Add(value))
        End Function
        ''' <summary>
        ''' Returns the index of a object in the collection. If the object is not found, returns -1.
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CTsiSetting) As Integer
            ' IndexOf, Contains and Remove go through the Object.Equals of each stored element.
            Return (List.IndexOf(value))
        End Function
        ''' <summary>
        ''' Insert a object before the index
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CTsiSetting)
            List.Insert(index, value)
        End Sub
        ''' <summary>
        ''' Removing a object from the collection. It will cause an exception if the object is not in the collection.
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CTsiSetting)
            List.Remove(value)
        End Sub
        ''' <summary>
        ''' Determine whether a object is in the collection
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CTsiSetting) As Boolean
            Return (List.Contains(value))
        End Function
        ''' <summary>
        ''' Copy Method
        ''' </summary>
        ''' <returns>CTsiCollection</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTsiCollection
            Dim objInfo As New CTsiCollection()
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Each element is duplicated through CTsiSetting.Copy. An empty collection yields
                ' an empty copy.
                objInfo.Add(Me(i).Copy())
            Next
            Return objInfo
        End Function

        ''' <summary>
        ''' Equals Method
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTsiCollection) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            ' Elements are compared by position, so equal elements in a different order make the
            ' collections unequal.
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Not objInfo(i).Equals(Me(i)) Then
                    Return False
                End If
            Next

            Return True
        End Function
    End Class
End Namespace
