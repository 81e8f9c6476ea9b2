Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v2.DataObject

Imports System.Runtime.Serialization
Imports System.Xml.Serialization

Namespace Address


''' <summary>
''' SAbbr ÌCollectionîñNX
''' </summary>
''' <remarks>
''' > 2007/04/03
'''  Copyåp¡Ç∏Op Âq
''' </remarks>
''' <history>
'''   Create 2007/09/28
''' </history>
<System.Serializable(), XmlType(Namespace:="DataObjectV61.Device.Address")> Public Class CAbbrCollection
    Inherits System.Collections.CollectionBase
    Implements ICopyPastable


#Region "Öè"

	''' <summary>Ö ÔAq</summary>
	''' <remarks></remarks>
	Public Const COUNT_MAX As Integer = 2000

#End Region


#Region "CollectionÅµÌÞb"
    ''' <summary>
    ''' Gets or sets the Abbr at the given index
    ''' </summary>
    ''' <param name="index">CfbNX</param>
    Default Public Property Item(ByVal index As Integer) As CAbbr
        Get
            Return CType(List(index), CAbbr)
        End Get
        Set(ByVal Value As CAbbr)
            List(index) = Value
        End Set
    End Property

    ''' <summary>
    ''' í©
    ''' </summary>
    ''' <param name="value">AbbrÌCX^X</param>
    ''' <remarks></remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
	Public Function Add(ByVal value As CAbbr) As Integer
        ' No check against COUNT_MAX or for a duplicate AbbrNo.
        Return (List.Add(value))
    End Function

    ''' <summary>
    ''' wèCfbNXÌ AbbrÌCX^XæªßÜ·
    ''' </summary>
    ''' <param name="value">CfbNX</param>
    ''' <value>wèCfbNXÌ AbbrÌCX^X</value>
    ''' <remarks>CfbNXÍ0³ç«Ç»¯êÎÈç»</remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
    Public Function IndexOf(ByVal value As CAbbr) As Integer
        Return (List.IndexOf(value))
    End Function

    ''' <summary>
    ''' wèCfbNXÖÌ AbbrÌCX^Xì}·é
    ''' </summary>
    ''' <param name="index">CfbNX</param>
    ''' <param name="value">AbbrÌCX^X</param>
    ''' <remarks></remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
    Public Sub Insert(ByVal index As Integer, ByVal value As CAbbr)
        List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' wèÌìóoíÊÉíé
    ''' </summary>
    ''' <param name="value">AbbrÌCX^X</param>
    ''' <remarks></remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
	Public Sub Remove(ByVal value As CAbbr)
		List.Remove(value)
	End Sub

	''' <summary>
	''' wèÌCX^XªCollectionÉÜÜêÄ¢é©Çlb
	''' </summary>
	''' <param name="value">AbbrÌCX^X</param>
	''' <returns>CX^XªÜÜêÄ¢éÈçå True</returns>
	''' <remarks></remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
	Public Function Contains(ByVal value As CAbbr) As Boolean
		Return (List.Contains(value))
	End Function

	''' <summary>
	''' ²çóI§¡ æÜ
	''' </summary>
	''' <remarks></remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
    Public Function Copy() As CAbbrCollection
        Dim ret As New CAbbrCollection
        For index As Integer = 0 To Me.Count - 1
            ' Deep copy through each entry's Copy; Clone returns this result.
            ret.Add(Me.Item(index).Copy())
        Next
        Return ret
    End Function

	''' <summary>
	''' ÜÜêÄ¢éAbbrÌð²çÉÈì½éb
	''' </summary>
	''' <param name="objInfo">r©®ÇÊÌÝ}Ý¢îñ</param>
	''' <remarks></remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
	Public Function Equals(ByVal objInfo As CAbbrCollection) As Boolean
		If objInfo Is Nothing Then Return False
		' Position-by-position comparison, so reordering makes two collections unequal.
		If objInfo.Count <> Me.Count Then Return False
		For index As Integer = 0 To Me.Count - 1
			If Not objInfo.Item(index).Equals(Me.Item(index)) Then Return False
		Next
		Return True
	End Function


	''' <summary>
	''' XNÌóÛÂ óÅçlb
	''' </summary>
	''' <remarks></remarks>
	''' <history>
	'''   
	''' </history>
	Public Function GetEntryCount() As Integer
		Dim cnt As Integer = 0
		For index As Integer = 0 To Me.Count - 1
			' Counts Registered entries only, whatever their send mode.
			If Me.Item(index).EditFlag = CEnumDefine.EEditFlag.Registered Then
				cnt += 1
			End If
		Next
		Return cnt
	End Function


	''' <summary>
	''' óÛÂ îñ­I§¡ MÖWÆÁGìÆÉæëÌÍXNîñÁÜ· #020
	''' </summary>
	''' <param name="CountSendMode"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	''' <history>
	'''   Create 2009/06/3
	''' </history>
	Public Function GetEntryCount(ByVal CountSendMode As String) As Integer
		' A Nothing or empty mode counts nothing rather than everything.
		If CountSendMode Is Nothing OrElse CountSendMode.Equals("") Then Return 0

		Dim cnt As Integer = 0
		For index As Integer = 0 To Me.Count - 1
			If Me.Item(index).EditFlag = CEnumDefine.EEditFlag.Registered Then
				' Exact, case-sensitive match against the entry's send mode; only Registered
				' entries are considered.
				If CountSendMode.Equals(Me.Item(index).SendConfiguration.AddressInfo.SendMode) Then
					cnt += 1
				End If
			End If
		Next
		Return cnt
	End Function

	''' <summary>
	''' G[ÛÕæ¶ÝÇlb
	''' </summary>
	''' <returns> îñ ÔoîªÄ G[ÛÕæ¶ÝêÎ True Áµìî </returns>
	''' <remarks></remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
	Public Function IsError() As Boolean
		For index As Integer = 0 To Me.Count - 1
			If Me.Item(index).IsError() Then
				Return True
			End If
		Next
		Return False
	End Function

	''' <summary>
	''' Û P ÂÅæ¶ÝêÎ True Áµæøå
	''' </summary>
	''' <remarks> Iî¾è¯ Ô°ÁJl±²ç ¸ÂîæªøIAGîæªðæ­éÂµ©åá¤l Concept  g­¤®Aîó  </remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
	Public Function IsEdited() As Boolean
		For index As Integer = 0 To Me.Count - 1
			If Me.Item(index).IsEdited() Then
				Return True
			End If
		Next
		Return False
	End Function

#End Region

#Region "õ©Np"
	''' <summary>
	''' ÊSzAbbrNo©çgAbbr
	''' </summary>
	''' <param name="key">õ©ùAbbrNolès</param>
	''' <value>ListÉwèÌAbbrNoqf[^ª¶Ý·éê}Abbr , ³êÈ¯êÎ null Ô³ê¹ûcÙc</value>
	''' <remarks></remarks>
	''' <history>
	'''   
	''' </history>
	Public ReadOnly Property ItemByAbbrNo(ByVal key As String) As CAbbr
		Get
			For index As Integer = 0 To Me.Count - 1
				' key must not be Nothing. The first entry with that exact AbbrNo is returned, or
				' Nothing if none matches.
				If key.Equals(Me.Item(index).AbbrNo) Then
					Return Me.Item(index)
				End If
			Next
			Return Nothing
		End Get
	End Property
#End Region

#Region "o[W¥ªÝíµ· í¹é OÂÌ`II"

    ''' <summary>
    ''' o[W°æ¾
    ''' </summary>
    ''' <returns>Version.h ÅXVÆÁãÁÜ·</returns>
    ''' <remarks></remarks>
    ''' <history>
    '''   Create 2009/06/01
    ''' </history>
    Public Function VersionKey() As String Implements ICopyPastable.VersionKey
        ' Fixed key for this data object generation, independent of the collection's content.
        Return "DataObjectV61"
    End Function

#End Region


    ''' <remarks></remarks>
    ''' <history>
    '''   Create 2009/07/02
    ''' </history>
    Public Function Clone() As Object Implements ICloneable.Clone
        ' Returns a deep copy, not a shallow clone.
        Return Me.Copy()
    End Function


    Public Sub GetObjectData(ByVal info As SerializationInfo, _
                             ByVal context As StreamingContext) Implements ISerializable.GetObjectData
        info.SetType(Me.GetType)
    End Sub


	Public Function DataCount() As Integer Implements ICopyPastable.DataCount
		' Counts every entry, including NotRegistered, Deleted and error ones, unlike
		' GetEntryCount.
		Return Me.Count
	End Function

#Region "T[o[ [#1646"


    ''' <summary>
    ''' X}Ì¦SzîÌ Ú Zóp íµ·
    ''' </summary>
    ''' <value></value>
    ''' <returns>áµSMINE¤æÆÁµ|WVªîêË¶ÂÇÁIg¤È· '#1646 Ìlè A</returns>
    ''' <remarks>v.Sv ÆpÛ¶Âf[^à[ÌaxFX</remarks>
    Public Function GetSmimeDataCount() As Integer
        Dim result As Integer = 0
        For Each item As CAbbr In Me.List
            With item.SendConfiguration.AddressInfo
                ' Each entry is counted at most once: CertificationData is checked first and
                ' SmimeSetting.CertData only when it is empty. EditFlag is not considered.
                If .CertificationData IsNot Nothing AndAlso .CertificationData.Length > 0 Then
                    result += 1
                ElseIf .SmimeSetting.CertData IsNot Nothing AndAlso .SmimeSetting.CertData.Length > 0 Then
                    result += 1
                End If
            End With
        Next
        Return result
    End Function

#End Region

End Class
End Namespace
