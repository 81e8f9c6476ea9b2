' Holds CUserInfo entries in a typed list built on CollectionBase and answers questions about the
' whole set. Most members delegate to the entries: Copy, Equals, IsError and IsEdited call the
' matching member of each CUserInfo in index order, and the lookups read each entry's
' AuthUserSetting, UserAuthData, EditFlag and IsDeleted. Position matters, since Equals compares
' entries pair by pair and IsCardIdDuplicate takes the index of the entry to skip. The
' ICopyPastable members report a fixed version key and the element count.
Imports System
Imports System.xml.Serialization
Imports System.Text
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.DataObjectUtility
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.CAuthDeviceSetting

Namespace UserAuth

<System.Xml.Serialization.XmlType(Namespace:="DataObjectV511s.Device.UserAuth")> _
Public Class CUserInfoCollection
    Inherits CollectionBase
    Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable

    ''' <summary>
    ''' Typed indexer over the inner list; an index outside 0 to Count - 1 raises
    ''' ArgumentOutOfRangeException from the list.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CUserInfo
        Get
            Return DirectCast(List(index), CUserInfo)
        End Get
        Set(ByVal value As CUserInfo)
            List(index) = value
        End Set
    End Property

    Public Function Add(ByVal value As CUserInfo) As Integer
        ' Returns the position the new entry took, which is Count - 1 after the call.
        Return List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As CUserInfo) As Integer
        Return List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CUserInfo)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CUserInfo)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CUserInfo) As Boolean
        Return List.Contains(value)
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''   ¥Ð¥ê©Ú©ª©ì©ó¥¹¤ò¿·¤¿¤Ë¼õ¤±¼è¤ê¤¬¤Ç¤¤ë¤è¤¦¤ËÁÇÊÇ¤ò¥³¥Ô©ú©ª¤¹¤ë
    ''' </summary>
    ''' <returns>µ¬ÄêÃÍ¤ÎÊÖµÑ¸ÊÝ¤á¤ó¤¯¤Õ</returns>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------
    Function Copy() As CUserInfoCollection
        ' Builds a new collection filled with each entry's own Copy in the same order, so adding
        ' to or removing from the result leaves this collection unchanged.
        Dim Copied As New CUserInfoCollection
        For Idx As Integer = 0 To Me.Count - 1
            Copied.Add(Me(Idx).Copy)
        Next
        Return Copied
    End Function

    '------------------------------------------------------------------------------
    '  ´Ø¿ô¡§Equals
    '  ´Ü¾å¡§ÆäÀÂ¤ÅÞ¤ÎÆâÍÆ¤Î°ìÃÍ¤òÈ½Äê¤¹¤ë
    ' ÊÖ¤êÃÍ ¡§True       - °ìÃÍ¤·¤Æ¤¤¤ë
    '        ¡§False      - °ìÃÍ¤·¤Æ¤¤¤Ê¤¤
    '------------------------------------------------------------------------------
    Public Function Equals(ByVal objInfo As CUserInfoCollection) As Boolean
        ' Equal only when both hold the same number of entries and each pair at the same index is
        ' equal by the entry's Equals; the same entries in another order give False, and two empty
        ' collections give True.
        If objInfo Is Nothing Then Return False
        If objInfo.Count <> Me.Count Then Return False
        For Idx As Integer = 0 To Me.Count - 1
            If Not objInfo(Idx).Equals(Me(Idx)) Then Return False
        Next
        Return True
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''  ¥Ð¥ê©Ú©ª©ì©ó¥¹Æâ¤ÎÀßÄê¹àÌÜ¤Î½Å¢£
    ''' </summary>
    ''' <param name="AuthNo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------
    Public ReadOnly Property ItemByAuthNo(ByVal AuthNo As Integer) As CUserInfo
        Get
            ' Scans from index 0 and returns the first entry whose AuthNo is numeric and converts
            ' to the requested number; when AuthNo holds text such as "007" it converts to 7 and
            ' matches 7. Non-numeric entries are skipped, and Nothing is returned when none
            ' matches.
            For sIdx As Integer = 0 To Me.Count - 1
                If IsNumeric(Me(sIdx).AuthUserSetting.AuthNo) AndAlso Convert.ToInt32(Me(sIdx).AuthUserSetting.AuthNo) = AuthNo Then
                    Return Me(sIdx)
                End If
            Next
            Return Nothing
        End Get
    End Property

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' ÀßÄê§µ§ì§Æ§¤§ë¥ì¥³©ó©É§Îô¹ô»»§ò»æ¤á¤ë
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------
    Public Function GetEntryCount() As Integer
        ' Counts only entries whose EditFlag is Registered, so the result can be smaller than
        ' Count; five entries with three Registered give 3.
        Dim nCount As Integer = 0

        For Idx As Integer = 0 To Me.Count - 1
            If Me(Idx).EditFlag = CEnumDefine.EEditFlag.Registered Then
                nCount += 1
            End If
        Next

        Return nCount
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''  ½ÐÎÏÃÍ¤ËÌäÅÚ¤ê¢£
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------
    Public Function IsError() As Boolean
        Dim bRet As Boolean = False

        ' Stops at the first entry that reports an error; an empty collection gives False.
        For Idx As Integer = 0 To Me.Count - 1
            If Me(Idx).IsError Then
                Return True
            End If
        Next

        Return bRet
    End Function

    ''' <summary>
    ''' ·Ü½¤ÉÙ
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsEdited() As Boolean
        Dim bRet As Boolean = False

        ' True as soon as any entry reports an edit; an empty collection gives False.
        For Idx As Integer = 0 To Me.Count - 1
            If Me(Idx).IsEdited Then
                Return True
            End If
        Next

        Return bRet
    End Function

    ''' <summary>
    ''' ©«©ü©É¥¿¥°»ýÖÝ§Îî¹ô»»
    ''' </summary>
    ''' <param name="CardAuthID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsCardIdDuplicate(ByVal listIdx As Integer, ByVal CardAuthID As String) As Boolean
        ' Compares the card ID with every non-deleted entry except the one at listIdx, so an entry
        ' is not matched against itself; it returns False on a match and True otherwise. Example:
        ' entries 0 "A", 1 "B", 2 "A" (deleted); listIdx 1 with "A" matches entry 0 and gives
        ' False, while listIdx 0 with "A" gives True because entry 2 is deleted.
        For Idx As Integer = 0 To Me.Count - 1
            If Idx <> listIdx Then
                If Me(Idx).IsDeleted = False Then
                    If Me(Idx).UserAuthData.AuthData = CardAuthID Then
                        Return False
                    End If
                End If
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Ìµ»ëå«©¬©·©ç©ó¤Î Version ¾µÊó¤òÀßÄê·Ð©á©Ö©é©ó©æ¤¹§ë§³©Öî£
    ''' </summary>
    Public Function VersionKey() As String Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.VersionKey
        ' The same constant for every instance, whatever the contents.
        Return "DataObjectV511s"
    End Function

    ''' <summary>
    ''' ºÆ©í©ó©í©Ã©É£º¥³¥Ô©ú¢£
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Clone() As Object Implements System.ICloneable.Clone  ' CopyAllList¤ÒÆÃ¤ËÊ¹Ïª©Ä©±§Ê§·
        ' Delegates to Copy, so the clone is a new CUserInfoCollection returned as Object.
        Return Me.Copy()
    End Function

    ''' <summary>
    ''' SerializableÂÐ±þ£ºÊ¸»úÎó¹½Ìó²½©Ç©Õ©©ó©í©Ã©È¡£
    ''' </summary>
    ''' <param name="info">[in] Ê¸»úÎó¹½Ìó²½¾ðÊó¤ÎÊÝ»ý</param>
    ''' <param name="context">[in] Ê¸»úÎó¹½Ìó²½¥³©ó©Æ¥­¥¹©È¤ÎÊÝ»ý</param>
    ''' <remarks></remarks>
    Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) _
            Implements System.Runtime.Serialization.ISerializable.GetObjectData
        ' Writes only the type to info; no entry values are added here.
        info.SetType(GetType(CUserInfoCollection))
    End Sub

    ''' <summary>
    '''  ¥ê©¹©È¤ËÀßÄê§µ§ì§Æ§¤§ë¥¢©¤©Æ©à¿ô¤ò¼èÆÀ¤¹§ë§³©Ö
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DataCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.DataCount
        ' Counts every entry, deleted or unregistered ones included, unlike GetEntryCount.
        Return Me.Count
    End Function

End Class

End Namespace
