Imports System.Collections
Imports System.Collections.Generic
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

Namespace AdminInfo.PartStatus
''' <summary>
''' Toner Status
''' </summary>
''' <remarks></remarks>
<XmlType(Namespace:="DataObjectV23.Device.AdminInfo.PartStatus")> _
Public Class CTonerStatusList
    Inherits CollectionBase

#Region "Constructor"

    ''' <summary>
    ''' constrctor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' The public parameterless constructor lets XmlSerializer create the list. It then fills
        ' the list through the typed Add and reads it back through the default Item property.
        MyBase.New()
    End Sub

#End Region

#Region "Public Method"

    ''' <summary>
    ''' get/set some index of CTonerStatus
    ''' </summary>
    ''' <param name="index"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Default Property Item(ByVal index As Integer) As CTonerStatus
        Get
            Return CType(List.Item(index), CTonerStatus)
        End Get
        Set(ByVal value As CTonerStatus)
            List.Item(index) = value
        End Set

    End Property

    ''' <summary>
    ''' Add CTonerStatus to last of List
    ''' </summary>
    ''' <remarks></remarks>
    Public Function Add(ByVal value As CTonerStatus) As Integer
        ' Returns the zero-based position of the new element. CollectionBase rejects Nothing with
        ' ArgumentNullException, so no element can be Nothing.
        Return (List.Add(value))
    End Function

    ''' <summary>
    ''' return index that argument value equals CTonerStatus in List
    ''' </summary>
    Public Function IndexOf(ByVal value As CTonerStatus) As Integer
        ' Returns -1 when no element matches.
        Return List.IndexOf(value)
    End Function

    ''' <summary>
    ''' Insert value to index
    ''' </summary>
    Public Sub Insert(ByVal index As Integer, ByVal value As CTonerStatus)
        List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' Remove value
    ''' </summary>
    Public Sub Remove(ByVal value As CTonerStatus)
        ' CollectionBase throws ArgumentException when value is not in the list.
        List.Remove(value)
    End Sub

    ''' <summary>
    ''' return value that exist value
    ''' </summary>
    Public Function Contains(ByVal value As CTonerStatus) As Boolean
        Return (List.Contains(value))
    End Function

    ''' <summary>
    ''' Copy
    ''' </summary>
    Public Function Copy() As CTonerStatusList
        Dim returnValue As New CTonerStatusList

        For i As Integer = 0 To Me.Count - 1
            ' Each element goes through its own Copy and is added in the same order, so each index
            ' in the result holds the copy of the same index in this list.
            returnValue.Add(Me(i).Copy)
        Next
        Copy = returnValue
    End Function

    ''' <summary>
    ''' Compare CTonerStatusList
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CTonerStatusList) As Boolean
        ' Nothing is never equal to a list, not even to an empty one.
        If (objInfo Is Nothing) Then
            Return False
        End If

        ' Lists of different length differ. This check also keeps the loop below from indexing
        ' past the end of objInfo.
        If (objInfo.Count <> Me.Count) Then
            Return (False)
        End If

        For i As Integer = 0 To Me.Count - 1
            ' Order matters: the same elements in another order compare unequal. The argument's
            ' element is the receiver of each call.
            If (objInfo.Item(i).Equals(Me.Item(i)) = False) Then
                Return (False)
            End If
        Next
        Return (True)
    End Function

#End Region

End Class

''' <summary>
''' PaperSize
''' </summary>
''' <remarks></remarks>
<XmlType(Namespace:="DataObjectV23.Device.AdminInfo.PartStatus")> _
Public Class CTrayStatusPaperSize

#Region "Parameters"
    ''' <summary>
    ''' Fields start non-Nothing so that Copy and Equals, which call methods on them, work on a new
    ''' instance. They must stay non-Nothing for both methods.
    ''' </summary>
    Private mySizeCode As String = ""
    Private myDimension As New CCommonDimension
    Private myFeedDirection As String = ""
#End Region
#Region "Properties"
    ''' <summary>
    ''' PaperSize
    ''' </summary>
    ''' <remarks></remarks>
    Public Property SizeCode() As String
        Get
            Return mySizeCode
        End Get
        Set(ByVal value As String)
            mySizeCode = value
        End Set
    End Property

    ''' <summary>
    '''  Dimension
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Dimension() As CCommonDimension
        Get
            Return myDimension
        End Get
        Set(ByVal value As CCommonDimension)
            myDimension = value
        End Set
    End Property

    ''' <summary>
    '''  Feed Direction
    ''' </summary>
    ''' <remarks></remarks>
    Public Property FeedDirection() As String
        Get
            Return myFeedDirection
        End Get
        Set(ByVal value As String)
            myFeedDirection = value
        End Set
    End Property

#End Region

#Region "Constructor"

    ''' <summary>
    ''' constractor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
    End Sub

#End Region

#Region "Public Method"

    ''' <summary>
    ''' copy myself
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CTrayStatusPaperSize
        Dim returnValue As New CTrayStatusPaperSize

        With returnValue
            .SizeCode = Me.SizeCode
            ' Dimension goes through CCommonDimension.Copy instead of being assigned directly.
            .Dimension = Me.Dimension.Copy
            .FeedDirection = Me.FeedDirection
        End With
        Copy = returnValue
    End Function

    ''' <summary>
    ''' Compare CTrayStatusPaperSize
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CTrayStatusPaperSize) As Boolean
        ' objInfo must not be Nothing. String fields are compared ordinally, so a difference in
        ' letter case counts as unequal, and the first difference returns False.
        With CType(objInfo, CTrayStatusPaperSize)
            If (Me.SizeCode.Equals(.SizeCode) = False) Then
                Return (False)
            End If
            If (Me.Dimension.Equals(.Dimension) = False) Then
                Return (False)
            End If
            If (Me.FeedDirection.Equals(.FeedDirection) = False) Then
                Return (False)
            End If

        End With
        Return (True)
    End Function

#End Region

End Class
End Namespace
