Imports System.Xml.Serialization

Namespace Address

''' <summary>
''' CGroupAbbr ÇÃCollectionèÓïÒÉNÉâÉX
''' </summary>
''' <remarks>
''' > 2007/04/03
'''  Copyåp¡Ç∏Op Âq
''' </remarks>
''' <history>
'''   Create 2007/09/28
''' </history>
<XmlType(Namespace:="DataObjectV61.Device.Address")> Public Class CGroupAbbrCollection
    Inherits System.Collections.CollectionBase

#Region "íËêî"

	''' <summary>ç≈ëÂãLâØêî</summary>
	''' <remarks></remarks>
    Public Const COUNT_MAX As Integer = 2000
#End Region

    ''' <summary>
    ''' Gets or sets the GroupAbbr at the given index
    ''' </summary>
    ''' <param name="index">CfbNX</param>
    Default Public Property Item(ByVal index As Integer) As CGroupAbbr
        Get
            Return CType(List(index), CGroupAbbr)
        End Get
        Set(ByVal Value As CGroupAbbr)
            List(index) = Value
        End Set
    End Property

    ''' <summary>
    ''' í«â¡
    ''' </summary>
    ''' <param name="value">GroupAbbrì_qf[^NXÌCX^X</param>
    ''' <remarks></remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
    Public Function Add(ByVal value As CGroupAbbr) As Integer
        ' Appends without checking COUNT_MAX or whether the group number is already present; use
        ' ContainsKey to test for an existing number.
        Return (List.Add(value))
    End Function

    ''' <summary>
    ''' wèCfbNXÌ GroupAbbrì_qf[^NXÌCX^Xé³ï£
    ''' </summary>
    ''' <param name="value">CfbNX</param>
    ''' <value>wèCfbNXÌ GroupAbbrì_qf[^NXÌCX^X</value>
    ''' <remarks>CfbNXÍ0³ç«Ç»¯êÎÈç»</remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
    Public Function IndexOf(ByVal value As CGroupAbbr) As Integer
        Return (List.IndexOf(value))
    End Function

    ''' <summary>
    ''' wèCfbNXÖÌ GroupAbbrì_qf[^NXÌCX^Xì}
    ''' </summary>
    ''' <param name="index">CfbNX</param>
    ''' <param name="value">GroupAbbrì_qf[^NXÌCX^X</param>
    ''' <remarks></remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
    Public Sub Insert(ByVal index As Integer, ByVal value As CGroupAbbr)
        List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' wèÌì_qf[^NXÌNX
    ''' </summary>
    ''' <param name="value">íÏKÏÌ GroupAbbr ì_qf[^NXÌCX^X</param>
    ''' <remarks></remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
    Public Sub Remove(ByVal value As CGroupAbbr)
        List.Remove(value)
    End Sub

    ''' <summary>
    ''' wèÌì_qf[^NXÌªÉÜÜêÄ¢é©ÇÇ¿ç·
    ''' </summary>
    ''' <param name="value">GroupAbbr ì_qf[^NXÌÌCX^X</param>
    ''' <returns>wèÌì_qf[^NXªÉÜÜêÄ¢é©Çé</returns>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
    Public Function Contains(ByVal value As CGroupAbbr) As Boolean
        Return (List.Contains(value))
    End Function

    ''' <summary>
    ''' Collectionñ
    ''' </summary>
    ''' <remarks></remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
    Public Function Copy() As CGroupAbbrCollection
        ' Deep copy: each entry is copied through its own Copy, so edits to the result do not
        ' reach this collection. A Nothing element would throw here.
        Dim ret As New CGroupAbbrCollection
        For index As Integer = 0 To Me.Count - 1
            ret.Add(Me.Item(index).Copy())
        Next
        Return ret
    End Function

    ''' <summary>
    ''' On¿à_â®S¼v
    ''' </summary>
    ''' <remarks></remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
    Public Function Equals(ByVal objInfo As CGroupAbbrCollection) As Boolean
        If objInfo Is Nothing Then Return False
        ' Order matters: entries are compared position by position, so the same entries in another
        ' order are not equal. Entry equality ignores EditFlag.
        If objInfo.Count <> Me.Count Then Return False
        For index As Integer = 0 To Me.Count - 1
            If Not objInfo.Item(index).Equals(Me.Item(index)) Then Return False
        Next

        Return True
    End Function

	''' <summary>
	''' ÔM^XNóÛÕÊÌÛæ
	''' </summary>
	''' <remarks></remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
	Public Function GetEntryCount() As Integer
		Dim cnt As Integer = 0
		For index As Integer = 0 To Me.Count - 1
			' Only Registered entries count; Modified and Appended ones are left out even though
			' CGroupAbbr.IsEntry treats them as entries.
			If Me.Item(index).EditFlag = CEnumDefine.EEditFlag.Registered Then
				cnt += 1
			End If
		Next
		Return cnt
	End Function

	''' <summary>
	''' G[ÛÕÌ¶Ý
	''' </summary>
	''' <returns>G[ÛÕª¢êÎ True</returns>
	''' <remarks></remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
	Public Function IsError() As Boolean
		Dim index As Integer
		' Stops at the first entry in an error state; an empty collection gives False.
		For index = 0 To Me.Count - 1
			If Me.Item(index).IsError() Then
				Return True
			End If
		Next
		Return False
	End Function

	''' <summary>
	''' ÛÌ¶Ý
	''' </summary>
	''' <returns>ÛªI/Gî¢êÎ True</returns>
	''' <remarks></remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
	Public Function IsEdited() As Boolean
		Dim index As Integer
		For index = 0 To Me.Count - 1
			If Me.Item(index).IsEdited() Then
				Return True
			End If
		Next
		Return False
	End Function

    ''' <summary>
    ''' Whether an entry with the same group number is in the collection
    ''' </summary>
    ''' <param name="target">GroupAbbr to look for</param>
    ''' <returns>True if an entry with the same group number exists</returns>
    ''' <remarks></remarks>
    Public Function ContainsKey(ByVal target As CGroupAbbr) As Boolean
        If target Is Nothing Then Return False
        ' A target with no number never matches, even if the collection holds other unnumbered
        ' entries.
        If target.GroupAbbrNo Is Nothing OrElse target.GroupAbbrNo.Equals("") Then Return False
        For index As Integer = 0 To Me.Count - 1
            ' Exact string match on the stored number, so "7" and "007" are different keys.
            If target.GroupAbbrNo.Equals(Me.Item(index).GroupAbbrNo) Then
                Return True
            End If
        Next
        Return False
    End Function
End Class
End Namespace
