' Keeps group entries (CGroupAbbr) in a typed list over CollectionBase and answers whole-set
' questions by scanning every entry. Copy deep-copies each group, and Equals compares two
' collections position by position. ContainsKey finds a group by its number rather than by object
' identity.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common

Namespace Address
<XmlType([Namespace]:="DataObjectV422.Device.Address")> _
Public Class CGroupAbbrCollection
    Inherits System.Collections.CollectionBase

    '定数定義
    Public Const COUNT_MAX As Integer = 2000



    Default Public Property Item(ByVal index As Integer) As CGroupAbbr
        Get
            Return CType(List(index), CGroupAbbr)
        End Get
        Set(ByVal Value As CGroupAbbr)
            List(index) = Value
        End Set
    End Property


    Public Function Add(ByVal value As CGroupAbbr) As Integer
        Return List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As CGroupAbbr) As Integer
        Return List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CGroupAbbr)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CGroupAbbr)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CGroupAbbr) As Boolean
        Return List.Contains(value)
    End Function

    ''' <summary>
    ''' Each group is copied with its own Copy, so the result shares no group objects with this
    ''' collection.
    ''' </summary>
    Public Function Copy() As CGroupAbbrCollection
        Dim retObj As New CGroupAbbrCollection()
        Dim cntCopyTo As Integer
        For cntCopyTo = 0 To Me.Count - 1
            retObj.Add(Me(cntCopyTo).Copy())
        Next
        Return retObj
    End Function

    ''' <summary>
    ''' Element order counts, and because group Equals skips EditFlag, two collections that differ
    ''' only in edit states compare equal.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CGroupAbbrCollection) As Boolean

        If objInfo Is Nothing Then
            Return False
        End If

        If objInfo.Count <> Me.Count Then
            Return False
        End If

        Dim cntEqual As Integer

        For cntEqual = 0 To Me.Count - 1
            If Not objInfo.Item(cntEqual).Equals(Me.Item(cntEqual)) Then
                Return False
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Only groups flagged exactly Registered are counted, so Modified and Appended groups are left
    ''' out even though IsEntry treats them as present.
    ''' </summary>
    Public Function GetEntryCount() As Integer
        Dim intCount As Integer = 0
        Dim cntGEC As Integer

        For cntGEC = 0 To Me.Count - 1
            Dim EFlag As CEnumDefine.EEditFlag = Me.Item(cntGEC).EditFlag
            If EFlag = CEnumDefine.EEditFlag.Registered Then
                intCount += 1
            End If
        Next

        Return intCount
    End Function

    Public Function IsError() As Boolean
        Dim cntIsError As Integer

        For cntIsError = 0 To Me.Count - 1
            If Me.Item(cntIsError).IsError = True Then
                Return True
            End If
        Next
        Return False

    End Function

    Public Function IsEdited() As Boolean
        Dim cntIsEdited As Integer

        For cntIsEdited = 0 To Me.Count - 1
            If Me.Item(cntIsEdited).IsEdited = True Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Matches on the GroupAbbrNo text rather than the object, so a copy of a stored group is
    ''' found; a Nothing target or an empty number returns False. The comparison is an exact string
    ''' match, so "5" and "005" are different keys.
    ''' </summary>
    Public Function ContainsKey(ByVal target As CGroupAbbr) As Boolean
        If target Is Nothing Then
            Return False
        ElseIf target.GroupAbbrNo Is Nothing OrElse target.GroupAbbrNo.Equals("") Then
            Return False
        End If

        For num As Integer = 0 To Count - 1
            If target.GroupAbbrNo.Equals(Item(num).GroupAbbrNo) Then
                Return True
            End If
        Next
        Return False
    End Function

End Class
End Namespace
