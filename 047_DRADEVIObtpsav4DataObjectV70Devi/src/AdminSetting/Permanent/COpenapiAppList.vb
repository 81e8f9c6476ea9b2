Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
''' <summary>
''' Typed list of COpenapiApp over CollectionBase. Items keep insertion order, and that order
''' matters to Equals.
''' </summary>
Public Class COpenapiAppList
    Inherits System.Collections.CollectionBase


    ''' <summary>
    ''' For Indexer
    ''' </summary>
    ''' <param name="index"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Default Public Property Item(ByVal index As Integer) As COpenapiApp
        Get
            ' CType throws InvalidCastException if an item of another type was put in through the
            ' untyped IList view.
            Return CType(List.Item(index), COpenapiApp)
        End Get
        Set(ByVal Value As COpenapiApp)
            List.Item(index) = Value
        End Set
    End Property


    ''' <summary>
    ''' For Add
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Add(ByVal value As COpenapiApp) As Integer
        Return (List.Add(value))
    End Function

    ''' <summary>
    ''' For IndexOf
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IndexOf(ByVal value As COpenapiApp) As Integer
        Return (List.IndexOf(value))
    End Function

    ''' <summary>
    ''' For Insert
    ''' </summary>
    ''' <param name="index"></param>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Public Sub Insert(ByVal index As Integer, ByVal value As COpenapiApp)
        List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' For Remove
    ''' </summary>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Public Sub Remove(ByVal value As COpenapiApp)
        List.Remove(value)
    End Sub

    ''' <summary>
    ''' For Contains
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Contains(ByVal value As COpenapiApp) As Boolean
        Return (List.Contains(value))
    End Function

    ''' <summary>
    ''' To copy oneself
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shadows Function Copy() As COpenapiAppList
        Dim objValue As New COpenapiAppList()
        Dim iIndex As Integer

        ' Each element is replaced by the result of its own Copy, and a Nothing element throws
        ' NullReferenceException. An empty list yields an empty copy.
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
    Public Overloads Function Equals(ByVal objInfo As COpenapiAppList) As Boolean
        Dim iIndex As Integer

        If (objInfo Is Nothing) Then
            Return (False)
        End If

        ' Different counts return False before any element is compared, so two empty lists compare
        ' equal.
        If (objInfo.Count <> Me.Count) Then
            Return (False)
        End If

        ' Comparison is by position, so the same items in another order are unequal. The element
        ' from objInfo is the one whose Equals is called.
        For iIndex = 0 To Me.Count - 1
            If (objInfo.Item(iIndex).Equals(Me.Item(iIndex)) = False) Then
                Return (False)
            End If
        Next

        Return (True)
    End Function
End Class
End Namespace
