' Keeps CActiveDirectoryDomainInfo entries in a typed list built on CollectionBase, serialized
' under the XML type name ActiveDirectoryDomainInfoList. The typed accessors pass straight to the
' inner list, while Copy and Equals walk the entries in index order and call each element's own
' Copy and Equals.
Imports System
Imports System.xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common

Namespace UserAuth.Parameter

''' -----------------------------------------------------------------------------
''' <summary>
''' CActiveDirectoryDomainInfo©ë©ê©¹©È
'''  ¸å¤¹¤é¥¯¥é©ó©¶©Þ©Ö©è¥¯©é¡¼©ó©Ê©×©¡¥ª©Ö¥·û§¦§ó§ª§Ö
''' </summary>
''' <remarks></remarks>
''' -----------------------------------------------------------------------------
<System.Xml.Serialization.XmlTypeAttribute("ActiveDirectoryDomainInfoList")> _
Public Class CActiveDirectoryDomainInfoList
    Inherits CollectionBase

    ''' <summary>
    ''' Typed indexer; an index outside 0 to Count - 1 raises ArgumentOutOfRangeException from the
    ''' list.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CActiveDirectoryDomainInfo
        Get
            Return DirectCast(List(index), CActiveDirectoryDomainInfo)
        End Get
        Set(ByVal value As CActiveDirectoryDomainInfo)
            List(index) = value
        End Set
    End Property

    Public Function Add(ByVal value As CActiveDirectoryDomainInfo) As Integer
        ' Returns the position the new entry took, which is Count - 1 after the call.
        Return List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As CActiveDirectoryDomainInfo) As Integer
        ' The list matches with Object.Equals, which the element type does not override, so
        ' IndexOf, Contains and Remove find an entry only by reference; a separate instance with
        ' the same field values is not found.
        Return List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CActiveDirectoryDomainInfo)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CActiveDirectoryDomainInfo)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CActiveDirectoryDomainInfo) As Boolean
        Return List.Contains(value)
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''   ¥Ð¥ê©Ú©ª©ì©ó¥¹¤ò¿·¤¿¤Ë¼õ¤±¼è¤ê¤¬¤Ç¤¤ë¤è¤¦¤ËÁÇÊÇ¤ò¥³¥Ô©ú©ª¤¹¤ë
    ''' </summary>
    ''' <returns>µ¬ÄêÃÍ¤ÎÊÖµÑ¸ÊÝ¤á¤ó¤¯¤Õ</returns>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------
    Function Copy() As CActiveDirectoryDomainInfoList

        ' Each element is copied through its own Copy, so the new list shares no entry objects
        ' with this one.
        Dim Copied As New CActiveDirectoryDomainInfoList
        For Idx As Integer = 0 To Me.Count - 1
            Copied.Add(Me(Idx).Copy)
        Next

        Return Copied

    End Function

    ''' <summary>
    ''' »²¾È¤ÈÆâÍÆ¤¬°ìÃ×Èñ³Ó¤¹¤ë¡£
    ''' </summary>
    ''' <param name="objInfo">¾ÈÉÍ¤Î¥¤¥ó¥¹¥¿¥ó¥¹</param>
    ''' <returns>
    '''   °ìÃ×      True
    '''   ÈóÉÔ°ìÃ×  False
    ''' </returns>
    ''' <remarks>
    ''' </remarks>
    Public Function Equals(ByVal objInfo As CActiveDirectoryDomainInfoList) As Boolean
        ' Order-sensitive pairwise comparison: Nothing or a different length gives False, two
        ' empty lists give True, and otherwise each position must match by the element's field
        ' comparison.
        If objInfo Is Nothing Then Return False
        If objInfo.Count <> Me.Count Then Return False
        For Idx As Integer = 0 To Me.Count - 1
            If Not objInfo(Idx).Equals(Me(Idx)) Then Return False
        Next
        Return True
    End Function
End Class

End Namespace
