' A typed list of CGroupAbbr entries built on CollectionBase, following the same pattern as the
' address collection: casts from the untyped inner List, deep copy through each entry's Copy, and
' ordered comparison. Read-only scans report the registered count and whether any entry has an
' error or an edit. ContainsKey matches entries by group number rather than by object.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine

Namespace Address
    <XmlType([Namespace]:="DataObjectV401.Device.Address")> _
    Public Class CGroupAbbrCollection
        'class CGroupAbbrCollection
        Inherits CollectionBase

#Region "文字列定数定義"
        Public Const COUNT_MAX As Integer = 2000
#End Region

#Region "コンストラクタ・インデックスプロパティの定義"
        ''' <summary>
        ''' Reads cast the stored object back to CGroupAbbr, and an index outside 0 to Count - 1
        ''' throws from the inner list.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CGroupAbbr
            Get
                Return CType(Me.List.Item(index), CGroupAbbr)
            End Get
            Set(ByVal value As CGroupAbbr)
                Me.List.Item(index) = value
            End Set
        End Property
#End Region

#Region "操作メソッドの定義"
        Public Function Add(ByVal value As CGroupAbbr) As Integer
            Return Me.List.Add(value)
        End Function
        Public Function IndexOf(ByVal value As CGroupAbbr) As Integer
            Return Me.List.IndexOf(value)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CGroupAbbr)
            Me.List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CGroupAbbr)
            Me.List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CGroupAbbr) As Boolean
            Return Me.List.Contains(value)
        End Function
#End Region

        ''' <summary>
        ''' データコピー
        ''' </summary>
        Public Function Copy() As CGroupAbbrCollection
            ' Each element is copied through CGroupAbbr.Copy, so no entry object is shared with
            ' the original.
            Dim NewInfo As New CGroupAbbrCollection
            For i As Integer = 0 To Me.Count - 1
                NewInfo.Add(Me.Item(i).Copy)
            Next
            Return NewInfo
        End Function

        ''' <summary>
        ''' データ比較
        ''' </summary>
        Public Function Equals(ByVal objInfo As CGroupAbbrCollection) As Boolean
            ' Comparison needs the same count and equal entries at each index, so order matters;
            ' element equality comes from CGroupAbbr.Equals, which ignores EditFlag.
            If objInfo Is Nothing Then
                Return False
            ElseIf objInfo.Count <> Me.Count Then
                Return False
            Else
                For i As Integer = 0 To Me.Count - 1
                    If objInfo(i).Equals(Me.Item(i)) = False Then
                        Return False
                    End If
                Next
            End If
            Return True
        End Function

        ''' <summary>
        ''' EditFlag = Registered Count Functions
        ''' </summary>
        Public Function GetEntryCount() As Integer
            ' Only Registered entries count; Appended, Modified and Deleted ones do not.
            Dim RtnValue As Integer = 0
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).EditFlag = EEditFlag.Registered Then RtnValue += 1
            Next
            Return RtnValue
        End Function

        Public Function IsError() As Boolean
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsError Then
                    Return True
                End If
            Next
            Return False
        End Function

        Public Function IsEdited() As Boolean
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsEdited Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Unlike Contains, which looks for the entry object itself, this matches any entry with
        ''' the same group number; a Nothing target or a Nothing or empty number returns False
        ''' without scanning.
        ''' </summary>
        Public Function ContainsKey(ByVal target As CGroupAbbr) As Boolean
            If target Is Nothing OrElse target.GroupAbbrNo Is Nothing _
            OrElse target.GroupAbbrNo.Equals("") Then Return False
            For i As Integer = 0 To Me.Count - 1
                If target.GroupAbbrNo.Equals(Me.Item(i).GroupAbbrNo) Then
                    Return True
                End If
            Next
            Return False
        End Function

    End Class
End Namespace
