Option Explicit On
Option Strict On
Imports System.Collections

Namespace AdminSetting.Network.Parameter

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Collection of Connected Port Information. </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    <System.Xml.Serialization.XmlTypeAttribute(Typename:="PortList")> _
    Public Class CPortList
        Inherits System.Collections.CollectionBase
#Region " Property & Method "

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Collection of Item of CPort</summary>
        ''' <param name="index">Index (0 based)</param>
        ''' <value>CPort object</value>
        ''' <returns>CPort object</returns>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Default Public Property Item(ByVal index As Integer) As CPort
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return CType(Me.List.Item(index), CPort)
            End Get
            Set(ByVal Value As CPort)
                ' Replaces the item at that position. The count does not change.
                Me.List.Item(index) = Value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Add CPort object to myself. </summary>
        ''' <param name="value">CPort object</param>
        ''' <returns>Collection Index</returns>
        ''' <remarks></remarks>
        ''' -----------------------------------------------------------------------------
        Public Function Add(ByVal value As CPort) As Integer

            ' Returns the zero-based position the item was stored at, which is the Count from
            ' before the call.
            Return Me.List.Add(value)
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Search collection Index. </summary>
        ''' <param name="value">CPort object</param>
        ''' <returns>Collection Index</returns>
        ''' <remarks></remarks>
        ''' -----------------------------------------------------------------------------
        Public Function IndexOf(ByVal value As CPort) As Integer

            ' CPort only overloads Equals and does not override Equals(Object). So IndexOf,
            ' Contains and Remove find the same object, not an equal one. A separate CPort with
            ' the same values gives -1 here.
            Return Me.List.IndexOf(value)
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Insert CPort object into myself. </summary>
        ''' <param name="index">Index (0 based)</param>
        ''' <param name="value">CPort object</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' -----------------------------------------------------------------------------
        Public Sub Insert(ByVal index As Integer, ByVal value As CPort)

            Me.List.Insert(index, value)
        End Sub

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Remove specified CPort object from myself. </summary>
        ''' <param name="value">CPort object</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' -----------------------------------------------------------------------------
        Public Sub Remove(ByVal value As CPort)

            ' CollectionBase throws ArgumentException when the object is not in the list.
            Me.List.Remove(value)
        End Sub

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Check whether specified CPort object is included myself. </summary>
        ''' <param name="value">CPort object</param>
        ''' <returns>True - included, False - not included</returns>
        ''' <remarks></remarks>
        ''' -----------------------------------------------------------------------------
        Public Function Contains(ByVal value As CPort) As Boolean

            ' Matches by reference, as IndexOf does.
            Return Me.List.Contains(value)
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Copy myself  (DeepCopy). </summary>
        ''' <returns>copied CPortList object</returns>
        ''' <remarks></remarks>
        ''' -----------------------------------------------------------------------------
        Public Function Copy() As CPortList

            ' The result holds new CPort objects with the same values, so it can be changed
            ' without touching this list.
            Dim objList As New CPortList()
            For intIndex As Integer = 0 To Me.Count - 1
                objList.Add(CType(Me.Item(intIndex).Copy, CPort))
            Next
            Return objList
        End Function


        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Equals values of this and target CPortList. </summary>
        ''' <param name="objInfo">target CPortList object</param>
        ''' <returns>True - equals, False - not equals</returns>
        ''' <remarks></remarks>
        ''' -----------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CPortList) As Boolean

            ' Unlike IndexOf, this compares values. Nothing is never equal, and a different count
            ' is not equal.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            ' Order matters, so the same ports in another order are not equal.
            For intIndex As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(intIndex).Equals(Me.Item(intIndex)) Then Return False
            Next
            Return True
        End Function

#End Region
    End Class
End Namespace
