' Keeps an ordered, typed list of CGroupAbbr entries on top of CollectionBase, with the same
' cast-and-forward wrappers, element-wise Copy, position-wise Equals and flag-based queries used
' for plain abbreviation entries. ContainsKey adds a lookup by group number instead of by object.
' Equality goes through CGroupAbbr.Equals, so edit flags play no part in comparing two
' collections.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports System.Collections

Namespace Address
    ''' <summary>
    ''' Address.GrouCAbbrÇï€éùÇ∑ÇÈÇΩÇﬂÇÃÉRÉåÉNÉVÉáÉìÉNÉâÉXÅB
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device.Address")> _
    Public Class CGroupAbbrCollection
        Inherits System.Collections.CollectionBase

        '20061024 table sizeÇêßå¿
        Public Const COUNT_MAX As Integer = 2000

        ''' <summary>
        ''' ÉRÉìÉXÉgÉâÉNÉ^ÅB
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub


        Default Public Property Item(ByVal index As Integer) As CGroupAbbr
            Get
                ' An index outside 0..Count-1 makes List throw ArgumentOutOfRangeException.
                Dim buf As CGroupAbbr = CType(List(index), CGroupAbbr)
                Return buf
            End Get
            Set(ByVal Value As CGroupAbbr)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CGroupAbbr) As Integer
            ' Returns the new item's index, which is the old Count. Duplicates are accepted, so
            ' ContainsKey may be needed before adding.
            Dim buf As Integer = List.Add(value)
            Return buf
        End Function

        Public Function IndexOf(ByVal value As CGroupAbbr) As Integer
            Dim buf As Integer = List.IndexOf(value)
            Return buf
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CGroupAbbr)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CGroupAbbr)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CGroupAbbr) As Boolean
            Dim buf As Boolean = List.Contains(value)
            Return buf
        End Function

        ''' <summary>
        ''' ÉCÉìÉ^ÉtÉFÅ[ÉXÅ@ICopyPastableÇÃÉÅÉ\ÉbÉhÅB
        ''' </summary>
        ''' <returns>ÉRÉsÅ[Ç≥ÇÍÇΩÉCÉìÉXÉ^ÉìÉXÅB</returns>
        ''' <remarks></remarks>
        Function Copy() As CGroupAbbrCollection
            ' Each element comes from CGroupAbbr.Copy, so member lists and licence objects are not
            ' shared with this collection.
            Dim buf As New CGroupAbbrCollection
            Dim i As Integer
            For i = 0 To Me.Count - 1
                buf.Add(Me.Item(i).Copy())
            Next
            Return buf
        End Function


        ''' <summary>
        ''' ÉCÉìÉ^ÉtÉFÅ[ÉXÅ@IEqualsExÇÃÉÅÉ\ÉbÉhÅB
        ''' Ç∑Ç◊ÇƒÇÃÉÅÉìÉoÇîÒîpé~ÇONÇ∆Ç∑ÇÈÅB
        ''' </summary>
        ''' <returns>YESÇ»ÇÁTrue</returns>
        ''' <remarks></remarks>
        Function Equals(ByVal objInfo As CGroupAbbrCollection) As Boolean
            ' Nothing returns False, a different count returns False, and order matters. Because
            ' CGroupAbbr.Equals skips EditFlag, collections whose entries differ only in edit
            ' state compare equal.
            If objInfo Is Nothing Then Return False
            'îÒîpé~Ç»èÍçáÇÕçÌèúêîÇ‡î‰ärÇ∑ÇÈ
            If objInfo.Count <> Me.Count Then Return False
            Dim i As Integer
            For i = 0 To Me.Count - 1
                If objInfo(i).Equals(Me.Item(i)) = False Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' îƒêMê‚ÇÃâ¡ì¸åèêîÇéÊìæÇ∑ÇÈ
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetEntryCount() As Integer
            Dim buf As Integer = 0
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Only Registered entries count. Modified or Appended entries, which IsEntry
                ' treats as entries, are not counted here.
                If Me.Item(i).EditFlag = Common.CEnumDefine.EEditFlag.Registered Then
                    buf = buf + 1
                End If
            Next
            Return buf
        End Function

        ''' <summary>
        ''' ÉGÉâÅ[èÛë‘Ç™Ç†ÇÈçÄñ⁄Ç™Ç†ÇÈÇ©Çï‘Ç∑
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Returns True at the first entry whose flag is an error state. An empty
                ' collection gives False.
                If Me.Item(i).IsError Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' ïœçXÉtÉâÉOÇ™OFFÇ▄ÇΩÇÕOnErrorà»äOÇ≈Ç†ÇÈçÄñ⁄Ç™Ç†ÇÈÇ©Çï‘Ç∑
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Returns True at the first modified, appended or deleted entry. An empty
                ' collection gives False.
                If Me.Item(i).IsEdited Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' è„íi
        ''' </summary>
        ''' <param name="target"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ContainsKey(ByVal target As CGroupAbbr) As Boolean
            ' A Nothing target, or one whose group number is Nothing or "", is never reported as
            ' present.
            If target Is Nothing Then Return False
            If target.GroupAbbrNo Is Nothing OrElse target.GroupAbbrNo.Equals("") Then Return False
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' The match is on GroupAbbrNo alone, exact and case-sensitive, so "7" does not
                ' match "007". Entries in any edit state, including deleted ones, still count as
                ' present.
                If target.GroupAbbrNo.Equals(Me.Item(i).GroupAbbrNo) Then Return True
            Next
            Return False
        End Function

    End Class

End Namespace
