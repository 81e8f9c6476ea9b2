Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
''' <summary>
''' Typed list of COpenapiAppGroup over CollectionBase. Insertion order is kept and is part of what
''' Equals compares.
''' </summary>
Public Class COpenapiAppGroupList
    Inherits System.Collections.CollectionBase


    ''' <summary>
    ''' For Indexer
    ''' </summary>
    ''' <param name="index"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Default Public Property Item(ByVal index As Integer) As COpenapiAppGroup
        Get
            ' CType throws InvalidCastException when an item of another type was added through the
            ' untyped IList view.
            Return CType(List.Item(index), COpenapiAppGroup)
        End Get
        Set(ByVal Value As COpenapiAppGroup)
            List.Item(index) = Value
        End Set
    End Property


    ''' <summary>
    ''' For Add
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Add(ByVal value As COpenapiAppGroup) As Integer
        Return (List.Add(value))
    End Function

    ''' <summary>
    ''' For IndexOf
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IndexOf(ByVal value As COpenapiAppGroup) As Integer
        Return (List.IndexOf(value))
    End Function

    ''' <summary>
    ''' For Insert
    ''' </summary>
    ''' <param name="index"></param>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Public Sub Insert(ByVal index As Integer, ByVal value As COpenapiAppGroup)
        List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' For Remove
    ''' </summary>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Public Sub Remove(ByVal value As COpenapiAppGroup)
        List.Remove(value)
    End Sub

    ''' <summary>
    ''' For Contains
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Contains(ByVal value As COpenapiAppGroup) As Boolean
        Return (List.Contains(value))
    End Function

    ''' <summary>
    ''' To copy oneself
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shadows Function Copy() As COpenapiAppGroupList
        Dim objValue As New COpenapiAppGroupList()
        Dim iIndex As Integer

        ' Every element goes through its own Copy, and a Nothing element throws
        ' NullReferenceException. An empty list gives an empty copy.
        For iIndex = 0 To Me.Count - 1
            objValue.Add(Me.Item(iIndex).Copy())
        Next

        Return (objValue)
    End Function

    ''' <summary>
    ''' To find whether data is equal to this instance
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As COpenapiAppGroupList) As Boolean
        Dim iIndex As Integer

        If (objInfo Is Nothing) Then
            Return (False)
        End If

        ' A count mismatch returns False before any element is looked at, and two empty lists are
        ' equal.
        If (objInfo.Count <> Me.Count) Then
            Return (False)
        End If

        ' Position by position: equal groups in a different order still make the lists unequal.
        ' Equals is called on the element taken from objInfo.
        For iIndex = 0 To Me.Count - 1
            If (objInfo.Item(iIndex).Equals(Me.Item(iIndex)) = False) Then
                Return (False)
            End If
        Next

        Return (True)
    End Function
End Class
End Namespace
