' Holds group address-book entries (CGroupAbbr) in a typed list built on CollectionBase. Copy
' duplicates each group, Equals compares position by position, and the status checks return at the
' first matching group. ContainsKey finds a group by its number rather than by object identity.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine

Namespace Address


    <XmlType(Namespace:="DataObjectV67.Device.Address")> _
    Public Class CGroupAbbrCollection
        Inherits CollectionBase

        ''' <summary>
        ''' Public upper bound on groups; no member in this class reads it.
        ''' </summary>
        Public Const COUNT_MAX As Integer = 2000
        Public Default Property Item(ByVal index As Integer) As CGroupAbbr
            Get
                ' The cast assumes each stored item is a CGroupAbbr, which holds while items go in
                ' through the typed members here.
                Return CType(List(index), CGroupAbbr)
            End Get
            Set(ByVal Value As CGroupAbbr)
                List(index) = Value
            End Set
        End Property
        Public Function Add(ByVal value As CGroupAbbr) As Integer
            Return (List.Add(value))
        End Function
        Public Function IndexOf(ByVal value As CGroupAbbr) As Integer
            Return (List.IndexOf(value))
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CGroupAbbr)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CGroupAbbr)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CGroupAbbr) As Boolean
            Return (List.Contains(value))
        End Function
        Public Function Copy() As CGroupAbbrCollection
            ' Deep copy in the same order through each group's Copy, so the result can be edited
            ' without touching this collection.
            Dim _copy As New CGroupAbbrCollection
            For Index As Integer = 0 To Count - 1
                _copy.Add(Me.Item(Index).Copy)
            Next
            Return _copy
        End Function
        Public Overloads Function Equals(ByVal objInfo As CGroupAbbrCollection) As Boolean
            ' Needs a non-Nothing argument with the same Count and an equal group at each
            ' position, compared through CGroupAbbr.Equals, which ignores EditFlag. A collection
            ' therefore differs from a reordered copy of itself.
            If objInfo Is Nothing Then
                Return False
            Else
                If objInfo.Count <> Count Then
                    Return False
                Else
                    For Index As Integer = 0 To Count - 1
                        If Not objInfo.Item(Index).Equals(Item(Index)) Then
                            Return False
                        End If
                    Next
                End If
            End If
            Return True
        End Function

        ''' <summary>
        ''' 登録済のGroupAddress情報をカウントする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetEntryCount() As Integer
            ' Only groups whose flag is exactly Registered are counted; Appended and Modified
            ' groups, which IsEntry still treats as entries, are not.
            Dim _count As Integer = 0
            For Cnt As Integer = 0 To Count - 1
                If Me.Item(Cnt).EditFlag = CEnumDefine.EEditFlag.Registered Then
                    _count = _count + 1
                End If
            Next
            Return _count
        End Function

        Public Function IsError() As Boolean
            ' Returns True at the first group in error; an empty collection gives False.
            For Cnt As Integer = 0 To Count - 1
                If Me.Item(Cnt).IsError() = True Then
                    Return True
                End If
            Next
            Return False
        End Function

        Public Function IsEdited() As Boolean
            ' Returns True at the first edited group, Deleted included; an empty collection gives
            ' False.
            For Cnt As Integer = 0 To Count - 1
                If Me.Item(Cnt).IsEdited() = True Then
                    Return True
                End If
            Next
            Return False
        End Function

#Region "Helper"
        '********************************************************************
        '
        '--------------------------------------------------------------------
        ' 存在確認
        '--------------------------------------------------------------------
        '********************************************************************
        Public Function ContainsKey(ByVal target As CGroupAbbr) As Boolean
            ' Contains and IndexOf compare by reference, because CGroupAbbr does not override
            ' Equals(Object). This check instead matches on GroupAbbrNo, so a copy of a stored
            ' group is found.
            If target Is Nothing Then Return False
            ' A group without a number never matches, so unnumbered groups are never reported as
            ' present.
            If target.GroupAbbrNo Is Nothing OrElse target.GroupAbbrNo.Equals("") Then Return False

            For Cnt As Integer = 0 To Count - 1
                ' Compares numbers with ordinal String.Equals, so 1 and 001 are different keys.
                If target.GroupAbbrNo.Equals(Me.Item(Cnt).GroupAbbrNo) Then
                    Return True
                End If
            Next
            Return False
        End Function

#End Region

    End Class

End Namespace
