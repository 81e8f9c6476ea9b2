Imports System.Collections.Generic
Imports System.Xml.Serialization

Namespace AdminInfo

    ''' <summary>
    ''' Typed list of external certificate entries. XmlSerializer writes it under this XML
    ''' namespace, so changing the string changes the serialized form other parts must read.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV62.Device.AdminInfo")> _
    Public Class CExternalCertificateInfoList
        Inherits System.Collections.CollectionBase

#Region "Constructor"

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.New()
        End Sub

#End Region

#Region "Public Methods"

        ''' <summary>
        ''' Gets the element value specified by index.
        ''' </summary>
        ''' <value></value>
        Default Public Property Item(ByVal index As Integer) As ExternalCertificateInfo.CExternalCertificateInfo
            Get
                ' The cast always succeeds, because Add, Insert and the setter accept only
                ' CExternalCertificateInfo. An index outside 0 to Count - 1 throws
                ' ArgumentOutOfRangeException.
                Return CType(Me.List.Item(index), ExternalCertificateInfo.CExternalCertificateInfo)
            End Get
            Set(ByVal Value As ExternalCertificateInfo.CExternalCertificateInfo)
                Me.List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Add the element to List.
        ''' </summary>
        ''' <param name="value">Add the element</param>
        ''' <returns>index of the List defended the added value</returns>
        Public Function Add(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Integer
            ' CollectionBase rejects Nothing with ArgumentNullException, so the list never holds a
            ' null element and Copy can call each element's Copy without a check.
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' Returns the index in List of the specified object.
        ''' </summary>
        ''' <param name="value">Return the index of the specified object.</param>
        ''' <returns>If the specified object was returned if there is not, -1 is returned.</returns>
        Public Function IndexOf(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Integer
            Return Me.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' Inserts the element at the specified index of the List.
        ''' </summary>
        ''' <param name="index">The zero-based index of the List at which value should be inserted.</param>
        ''' <param name="value">The object to add to the List.</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As ExternalCertificateInfo.CExternalCertificateInfo)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Remove the specified object.
        ''' </summary>
        ''' <param name="value">Remove the specified object.</param>
        Public Sub Remove(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo)
            ' Throws ArgumentException when the value is not in the list.
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' Determine whether an element is included in List.
        ''' </summary>
        ''' <param name="value">The object to be determined </param>
        ''' <returns>If this List contains a value return true, otherwise false.</returns>
        Public Function Contains(ByVal value As ExternalCertificateInfo.CExternalCertificateInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' Create an instace and returns.
        ''' </summary>
        ''' <returns>Returns the generated instance.</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CExternalCertificateInfoList
            Dim wObjInfo As New CExternalCertificateInfoList

            ' Builds the new list from each element's own Copy, in the same order, so the two
            ' lists share no element references.
            For i As Integer = 0 To (Me.Count - 1) Step 1
                wObjInfo.Add(Item(i).Copy)
            Next i

            Return wObjInfo
        End Function


        ''' <summary>
        ''' To compare the instances.
        ''' </summary>
        ''' <param name="objInfo">The instance to compare.</param>
        ''' <returns>True - The instances are same.<br/>
        ''' False - The instances are not same. or Equals(objInfo) is null.</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CExternalCertificateInfoList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            ' Checking the count first keeps the loop below inside the bounds of both lists.
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            ' Elements are compared by position, so the same entries in a different order are not
            ' equal. Two empty lists are equal.
            For i As Integer = 0 To (Me.Count - 1) Step 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next i

            Return True
        End Function

#End Region

    End Class

End Namespace
