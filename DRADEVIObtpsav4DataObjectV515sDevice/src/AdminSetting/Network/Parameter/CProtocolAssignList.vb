Option Explicit On
Option Strict On
Imports System.Collections

Namespace AdminSetting.Network.Parameter

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' protocol assign information list.
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    <System.Xml.Serialization.XmlTypeAttribute(Typename:="ProtocolAssignList")> _
    Public Class CProtocolAssignList
        Inherits System.Collections.CollectionBase

#Region " Const "
        ''' <summary>
        ''' Upper bound on entries. Add and Insert here do not check it, so a caller that must stay
        ''' within it has to test Count before adding.
        ''' </summary>
        Public Const MAX_COUNT As Integer = 10
#End Region


#Region " Property & Method "
        Public Sub New()
        End Sub

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Collection of Item of CProtocolAssignInfo.
        ''' </summary>
        ''' <param name="index">Index (0 based)</param>
        ''' <value>CProtocolAssignInfo object</value>
        ''' <returns>CProtocolAssignInfo object</returns>
        ''' <remarks></remarks> 
        ''' -----------------------------------------------------------------------------
        Default Public Property Item(ByVal index As Integer) As CProtocolAssignInfo
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return CType(Me.List.Item(index), CProtocolAssignInfo)
            End Get
            Set(ByVal Value As CProtocolAssignInfo)
                Me.List.Item(index) = Value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Add CProtocolAssignInfo object to myself. </summary>
        ''' <param name="value">CProtocolAssignInfo object</param>
        ''' <returns>Collection Index</returns>
        ''' <remarks></remarks>
        ''' -----------------------------------------------------------------------------
        Public Function Add(ByVal value As CProtocolAssignInfo) As Integer
            ' Returns the zero-based position the item was stored at, which is the Count from
            ' before the call.
            Return Me.List.Add(value)
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Search collection Index. </summary>
        ''' <param name="value">CProtocolAssignInfo object</param>
        ''' <returns>Collection Index</returns>
        ''' <remarks></remarks>
        ''' -----------------------------------------------------------------------------
        Public Function IndexOf(ByVal value As CProtocolAssignInfo) As Integer
            ' CProtocolAssignInfo does not override Equals(Object). So IndexOf, Contains and
            ' Remove match the same object, not an equal one, and an equal copy gives -1.
            Return Me.List.IndexOf(value)
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Insert CProtocolAssignInfo object into myself. </summary>
        ''' <param name="index">Index (0 based)</param>
        ''' <param name="value">CProtocolAssignInfo object</param>
        ''' <remarks></remarks>
        ''' -----------------------------------------------------------------------------
        Public Sub Insert(ByVal index As Integer, ByVal value As CProtocolAssignInfo)
            Me.List.Insert(index, value)
        End Sub

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Remove specified CProtocolAssignInfo object from myself. </summary>
        ''' <param name="value">CProtocolAssignInfo object</param>
        ''' <returns></returns>
        ''' -----------------------------------------------------------------------------
        Public Sub Remove(ByVal value As CProtocolAssignInfo)
            ' Throws ArgumentException when the object is not in the list.
            Me.List.Remove(value)
        End Sub

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Check whether specified CProtocolAssignInfo object is included myself. </summary>
        ''' <param name="value">CProtocolAssignInfo object</param>
        ''' <returns>True - included, False - not included</returns>
        ''' -----------------------------------------------------------------------------
        Public Function Contains(ByVal value As CProtocolAssignInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Copied this instance of properties value to new Instance properties.
        ''' </summary>
        ''' <returns>copied object</returns>
        ''' <remarks></remarks>
        ''' -----------------------------------------------------------------------------
        Public Function Copy() As CProtocolAssignList
            ' Builds new items with the same values in the same order, so the copy can be edited
            ' without touching this list.
            Dim objList As New CProtocolAssignList()
            For intIndex As Integer = 0 To Me.Count - 1
                objList.Add(CType(Me.Item(intIndex).Copy, CProtocolAssignInfo))
            Next
            Return objList
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Equals values of this and target CProtocolAssignList. </summary>
        ''' <param name="objInfo">target object</param>
        ''' <returns>True - equals, False - not equals</returns>
        ''' <remarks></remarks>
        ''' -----------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CProtocolAssignList) As Boolean
            ' Nothing is never equal, and a different count is not equal.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            ' Compares position by position, so the same rules in a different order are not equal.
            ' A Nothing item in either list throws.
            For intIndex As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(intIndex).Equals(Me.Item(intIndex)) Then Return False
            Next
            Return True
        End Function

#End Region

    End Class
End Namespace
