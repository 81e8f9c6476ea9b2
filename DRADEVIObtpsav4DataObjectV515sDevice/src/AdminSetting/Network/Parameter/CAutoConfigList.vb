Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>Class for the list of CAutoConfig instances.</summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
    Public Class CAutoConfigList
        Inherits CollectionBase

        ''' <summary>Constructor</summary>
        Public Sub New()
        End Sub

        ''' <summary>Get or set the item of the list specified by the index</summary>
        ''' <param name="index">The position of the item in the list</param>
        ''' <value>CAutoConfig</value>
        ''' <returns>CAutoConfig</returns>
        Default Public Property Item(ByVal index As Integer) As CAutoConfig
            Get
                Return CType(List(index), CAutoConfig)
            End Get
            Set(ByVal Value As CAutoConfig)
                List(index) = Value
            End Set
        End Property

        ''' <summary>Add a CAutoConfig object at the end of the list.</summary>
        ''' <param name="value">Added object</param>
        ''' <returns>Index of the added object</returns>
        Public Function Add(ByVal value As CAutoConfig) As Integer
            ' Add and Insert accept Nothing. Such an entry makes Copy throw when it calls Copy on
            ' that entry.
            Return (List.Add(value))
        End Function

        ''' <summary>Returns the index of a CAutoConfig object in the list.</summary>
        ''' <param name="value">The object to find</param>
        ''' <returns>The index of the object</returns>
        Public Function IndexOf(ByVal value As CAutoConfig) As Integer
            ' Lookup uses Object.Equals, which CAutoConfig does not override, so only the same
            ' instance is found and an equal copy is not.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>Insert a CAutoConfig object at the specified position.</summary>
        ''' <param name="index">The position to insert at</param>
        ''' <param name="value">The object to insert</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CAutoConfig)
            List.Insert(index, value)
        End Sub

        ''' <summary>Removes the first occurrence of a specific CAutoConfig from the list.</summary>
        ''' <param name="value">The object to remove</param>
        Public Sub Remove(ByVal value As CAutoConfig)
            List.Remove(value)
        End Sub

        ''' <summary>Returns whether or not the list contains a specific CAutoConfig object.</summary>
        ''' <param name="value">The object to find</param>
        ''' <returns>True : The object is found in the list</returns>
        Public Function Contains(ByVal value As CAutoConfig) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>Copy all of properties in the list.</summary>
        ''' <returns>Copy of the CAutoConfigList</returns>
        Public Function Copy() As CAutoConfigList
            Dim objAutoConfigList As New CAutoConfigList

            Dim intRow As Integer
            For intRow = 0 To Me.Count - 1
                objAutoConfigList.Add(Me.Item(intRow).Copy)
            Next intRow
            Return objAutoConfigList
        End Function

        ''' <summary>
        ''' Equals method
        ''' </summary>
        ''' <param name="objInfo">The Object to be compare</param>
        ''' <returns>True:Me = objInfo, False:Me != objInfo</returns>
        Public Overloads Function Equals(ByVal objInfo As CAutoConfigList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            ' A count mismatch returns False before any item is compared. Items are then compared
            ' by position, so order matters.
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            Dim intRow As Integer
            For intRow = 0 To Me.Count - 1
                If Not objInfo.Item(intRow).Equals(Me.Item(intRow)) Then
                    Return False
                End If
            Next intRow
            Return True
        End Function
    End Class

End Namespace
