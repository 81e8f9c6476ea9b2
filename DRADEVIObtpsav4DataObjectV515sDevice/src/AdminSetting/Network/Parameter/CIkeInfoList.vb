Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' Typed list of CIkeInfo built on CollectionBase. XmlSerializer writes its items in list
    ''' order.
    ''' </summary>
    <XmlType(TypeName:="IkeInfoList")>
    Public Class CIkeInfoList
        Inherits CollectionBase

        'Max Count
        Public Const MAX_COUNT As Integer = 4

#Region "Public Method"
        ''' <summary>
        ''' Property
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CIkeInfo
            Get
                Return DirectCast(List(index), CIkeInfo)
            End Get
            Set(ByVal Value As CIkeInfo)
                List(index) = Value
            End Set
        End Property

        ''' <summary>Add</summary>
        ''' <param name="value">Stores the information of the object to add to the collection.</param>
        ''' <returns>Returns zero-based index of the location of the added information.</returns>
        Public Function Add(ByVal value As CIkeInfo) As Integer
            ' CollectionBase rejects Nothing with ArgumentNullException.
            Return (List.Add(value))
        End Function

        ''' <summary>Index Of</summary>
        ''' <param name="value">Stores the information of the object to be searched in the collection.</param>
        ''' <remarks>Return the zero-based index of the specified information in the collection</remarks>
        Public Function IndexOf(ByVal value As CIkeInfo) As Integer
            ' Goes through Object.Equals, which CIkeInfo does not override, so only the same
            ' instance is found, never an equal copy. The same holds for Remove and Contains.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>Insert a value in the collection.</summary>
        ''' <param name="index">Zero-based index.</param>
        ''' <param name="value">Stores the information of the object to be inserted.</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CIkeInfo)
            ' Index must be from 0 to Count; outside that range CollectionBase throws
            ' ArgumentOutOfRangeException.
            List.Insert(index, value)
        End Sub

        ''' <summary>Remove</summary>
        ''' <param name="value">The value of the object to be removed.</param>
        ''' <remarks>Remove from the collection, the specified value.</remarks>
        Public Sub Remove(ByVal value As CIkeInfo)
            ' An instance not in the list, including an equal copy of one that is, makes
            ' CollectionBase throw ArgumentException.
            List.Remove(value)
        End Sub

        ''' <summary>Contains</summary>
        ''' <param name="value">Stores the information of the object to be searched in the collection.</param>
        ''' <returns>Return whether or not the collection has specified value in</returns>
        Public Function Contains(ByVal value As CIkeInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>Copy</summary>
        ''' <returns>Return the copied this object.</returns>
        Public Function Copy() As CIkeInfoList
            Dim obj As New CIkeInfoList
            Dim index As Integer

            ' Each element is copied with CIkeInfo.Copy, so the new list holds new instances in
            ' the same order. An empty list gives an empty copy.
            For index = 0 To Me.Count - 1
                obj.Add(Me(index).Copy())
            Next
            Return obj
        End Function

        ''' <summary>Equals</summary>
        ''' <param name="objInfo">Stores the listed information</param>
        ''' <returns>Return whether or not this object is equal to the specified object.</returns>
        Public Shadows Function Equals(ByVal objInfo As CIkeInfoList) As Boolean
            ' Shadows hides CollectionBase's Equals overloads when called through a CIkeInfoList
            ' reference. Order matters: the same entries in another order compare unequal.
            Dim index As Integer

            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For index = 0 To Me.Count - 1
                If objInfo.Item(index).Equals(Me.Item(index)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

#End Region

#Region "Method(IsEnable)"
        ''' <summary>
        ''' True when at least one entry's IsEntry is True; an empty list gives False. Each check
        ''' converts Entry text, so an entry holding non-Boolean text throws here.
        ''' </summary>
        Public Function IsEnable() As Boolean
            For index As Integer = 0 To Me.Count - 1
                If Me(index).IsEntry = True Then
                    Return True
                End If
            Next
            Return False
        End Function
#End Region

    End Class
End Namespace
