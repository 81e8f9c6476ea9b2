' Defines the XML-serializable Active Directory data used by the user authentication settings: a
' domain entry with an index, a registration flag and a domain name, a typed list of such entries,
' a single-domain record and a ticket record holding a reusable time. Every field is a string, and
' each class follows one pattern: the constructor fills in defaults, Copy builds a new instance
' field by field, and Equals compares fields with case-sensitive String.Equals. The
' XmlTypeAttribute names set the XML type names the serializer uses in place of the class names.
' The list copies and compares its elements through the element Copy and Equals.
Imports System
Imports System.xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace UserAuth.Parameter

'''-----------------------------------------------------------------------------
''' <summary>
'''     ActiveDirectoryÆ°ºîÀßÄê£Ú£É§ÎActiveDirectoryÆ°ºîÀßÄê£Ø©Ç©Õ©©ó©Ö¤ò
'''     ³ÎÇÛ¤¹¤ë©Ñ©é©á©Ö©¿JÂÐ±þ
''' </summary>
''' <remarks></remarks>
'''-----------------------------------------------------------------------------
<System.Xml.Serialization.XmlTypeAttribute("ActiveDirectoryDomainInfo")> _
Public Class CActiveDirectoryDomainInfo

#Region "Constructor"
    ''' <summary>
    ''' The defaults are index "1", an unregistered entry ("False") and an empty domain, so a fresh
    ''' entry holds no Nothing field that Equals would call String.Equals on.
    ''' </summary>
    Public Sub New()
        myIndex = "1"
        myEntry = "False"                              'FALSE
        myActiveDirectoryDomain = ""
    End Sub
#End Region

#Region "Properties"
    Private myIndex As String                                      'Index
    Public Property Index() As String
        Get
            Return Me.myIndex
        End Get
        Set(ByVal Value As String)
            myIndex = Value
        End Set
    End Property

    Private myEntry As String                             'ÅÐÏ¿¾õÂÖ
    Public Property Entry() As String
        Get
            Return Me.myEntry
        End Get
        Set(ByVal Value As String)
            myEntry = Value
        End Set
    End Property

    Private myActiveDirectoryDomain As String                            'ÆüÉÕ»þ¹ï
    Public Property ActiveDirectoryDomain() As String
        Get
            Return Me.myActiveDirectoryDomain
        End Get
        Set(ByVal Value As String)
            myActiveDirectoryDomain = Value
        End Set

    End Property

#End Region

#Region "Interface"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''   ¥Ð¥ê©Ú©ª©ì©ó¥¹¤ò¼çÂß©Ú©ª©ì©ó¥¹¤Ë¿·µ¬µÂÄê¤Ë¶¯À©Åª¤Ë¥³¥Ô©ú©ª¤ò¹Ô¤¤¡¢»²¾È¶õ´Ö¤¬°Û¤Ê¤é¤Ê¤¤¥¯¥é©ó©¶©Þ©Ö©è¥¯©é¡¼©ó©Ê©×©¡¥ª©Ö¥·û§¦§ó§ª§Ö
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Function Copy() As CActiveDirectoryDomainInfo
        ' Strings are immutable, so copying the references gives an independent copy, and later
        ' changes to either instance do not affect the other.
        Dim RetInfo As New CActiveDirectoryDomainInfo()

        With RetInfo
            .Index = Me.Index                                   'Index
            .Entry = Me.Entry                           'ÅÐÏ¿¾õÂÖ
            .ActiveDirectoryDomain = Me.ActiveDirectoryDomain                   'ÆüÉÕ»þ¹ï
        End With

        Copy = RetInfo

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''   ¥Ð¥ê©Ú©ª©ì©ó¥¹¤ÎÆâÍÆ¤¬¾åÌ´½Ñ¤ÒÀµ¤«¤É¤¦¤«ÈÝ©Ä¤ó¤¯¤Õ
    ''' </summary>
    ''' <param name="objInfo">¾ÈÉÍ¤ò½Ô¤±³ª©´©ì©ó©Ö¥Ë©Á©ë©ª©î¸ì¤¬¤¥¤ë</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------
    Public Function Equals(ByVal objInfo As CActiveDirectoryDomainInfo) As Boolean

        ' Fields are compared in order with ordinal, case-sensitive String.Equals, so "false" and
        ' "False" differ. A Nothing argument raises NullReferenceException, and so does a Nothing
        ' field on this side.
        With objInfo
            If Not Me.Index.Equals(.Index) Then Return False
            If Not Me.Entry.Equals(.Entry) Then Return False
            If Not Me.ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) Then Return False
            Return True
        End With
    End Function

#End Region

End Class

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
    ''' DirectCast does the typed access. An index outside 0 to Count-1 throws
    ''' ArgumentOutOfRangeException from the underlying list.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CActiveDirectoryDomainInfo
        Get
            Return DirectCast(List(index), CActiveDirectoryDomainInfo)
        End Get
        Set(ByVal value As CActiveDirectoryDomainInfo)
            List(index) = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the zero-based position where the entry was appended.
    ''' </summary>
    Public Function Add(ByVal value As CActiveDirectoryDomainInfo) As Integer
        Return List.Add(value)
    End Function

    ''' <summary>
    ''' IndexOf, Contains and Remove go through the base list, which uses Object.Equals. That method
    ''' is not overridden here, so they match the same instance, not an entry with equal fields.
    ''' </summary>
    Public Function IndexOf(ByVal value As CActiveDirectoryDomainInfo) As Integer
        Return List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CActiveDirectoryDomainInfo)
        List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' Removes the first occurrence of the instance. CollectionBase throws ArgumentException when
    ''' the instance is not in the list.
    ''' </summary>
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

        ' Each element is copied with its own Copy, so the new list shares no entry objects with
        ' this one. An empty list yields an empty copy.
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
        ' Lists are equal only when they have the same count and pairwise-equal entries in the
        ' same order, so [A, B] and [B, A] differ. Two empty lists are equal.
        If objInfo Is Nothing Then Return False
        If objInfo.Count <> Me.Count Then Return False
        For Idx As Integer = 0 To Me.Count - 1
            ' The argument's entry is the one whose Equals is called, so a Nothing entry in either
            ' list raises NullReferenceException.
            If Not objInfo(Idx).Equals(Me(Idx)) Then Return False
        Next
        Return True
    End Function
End Class

''' -----------------------------------------------------------------------------
''' <summary>
'''     ActiveDirectoryÆ°ºîÀßÄê£Ú£É§ÎActiveDirectoryÆ°ºîÀßÄê£Ø©Ç©Õ©©ó©Ö¤ò
'''     ³ÎÇÛ¤¹¤ë©Ñ©é©á©Ö©¿JÂÐ±þ
''' </summary>
''' <remarks></remarks>
'''-----------------------------------------------------------------------------
<System.Xml.Serialization.XmlTypeAttribute("ActiveDirectoryInfo")> _
Public Class CActiveDirectoryInfo

#Region "Constructor"
    Public Sub New()
        ' The domain starts as an empty string, so Equals never meets Nothing on a fresh instance.
        myActiveDirectoryDomain = ""
    End Sub
#End Region

#Region "Properties"
    Private myActiveDirectoryDomain As String

    ''' <summary>
    ''' Active Directory ¥Ç©¼©¿ÆÃÀ­¤ò¼èÆÀ¢£
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ActiveDirectoryDomain() As String
        Get
            Return Me.myActiveDirectoryDomain
        End Get
        Set(ByVal Value As String)
            myActiveDirectoryDomain = Value
        End Set
    End Property


#End Region

#Region "Interface"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''   ¥Ð¥ê©Ú©ª©ì©ó¥¹¤ò¼çÂß©Ú©ª©ì©ó¥¹¤Ë¿·µ¬µÂÄê¤Ë¶¯À©Åª¤Ë¥³¥Ô©ú©ª¤ò¹Ô¤¤¡¢»²¾È¶õ´Ö¤¬°Û¤Ê¤é¤Ê¤¤¥¯¥é©ó©¶©Þ©Ö©è¥¯©é¡¼©ó©Ê©×©¡¥ª©Ö¥·û§¦§ó§ª§Ö
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Function Copy() As CActiveDirectoryInfo
        Dim RetInfo As New CActiveDirectoryInfo()


        With RetInfo
            .ActiveDirectoryDomain = Me.ActiveDirectoryDomain
        End With

        Copy = RetInfo

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''   ¥Ð¥ê©Ú©ª©ì©ó¥¹¤ÎÆâÍÆ¤¬¾åÌ´½Ñ¤ÒÀµ¤«¤É¤¦¤«ÈÝ©Ä¤ó¤¯¤Õ
    ''' </summary>
    ''' <param name="objInfo">¾ÈÉÍ¤ò½Ô¤±³ª©´©ì©ó©Ö¥Ë©Á©ë©ª©î¸ì¤¬¤¥¤ë</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------
    Public Function Equals(ByVal objInfo As CActiveDirectoryInfo) As Boolean

        With objInfo
            ' A single ordinal comparison of the domain name, so "Corp.local" and "corp.local"
            ' count as different.
            If Not Me.ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) Then Return False
            Return True
        End With
    End Function

#End Region

End Class

''' -----------------------------------------------------------------------------
''' <summary>
'''     ActiveDirectoryÆ°ºîÀßÄê£Ú£É§ÎActiveDirectoryÆ°ºîÀßÄê£Ø©Ç©Õ©©ó©Ö¤ò
'''     ³ÎÇÛ¤¹¤ë©Ñ©é©á©Ö©¿JÂÐ±þ
''' </summary>
''' <remarks></remarks>
'''-----------------------------------------------------------------------------
<System.Xml.Serialization.XmlTypeAttribute("ActiveDirectoryTicket")> _
Public Class CActiveDirectoryTicket

#Region "Constructor"
    Public Sub New()
        ' The reusable time starts empty and is kept as free text; nothing here checks that it is
        ' numeric.
        myReusableTime = ""
    End Sub
#End Region

#Region "Properties"
    Private myReusableTime As String
    ''' <summary>
    ''' Ìµ»ëå«©Á©±©Ã©È§Î©Ç©Õ©©ó©Ã©È²þÅÙ¥í©°°Û¾ïï¹·Ð©»©ó©µ©í©Ó»þ´Öû§¦§ó§ª§Ö
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ReusableTime() As String
        Get
            Return Me.myReusableTime
        End Get
        Set(ByVal Value As String)
            myReusableTime = Value
        End Set
    End Property
#End Region

#Region "Interface"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''   ¥Ð¥ê©Ú©ª©ì©ó¥¹¤ò¼çÂß©Ú©ª©ì©ó¥¹¤Ë¿·µ¬µÂÄê¤Ë¶¯À©Åª¤Ë¥³¥Ô©ú©ª¤ò¹Ô¤¤¡¢»²¾È¶õ´Ö¤¬°Û¤Ê¤é¤Ê¤¤¥¯¥é©ó©¶©Þ©Ö©è¥¯©é¡¼©ó©Ê©×©¡¥ª©Ö¥·û§¦§ó§ª§Ö
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Function Copy() As CActiveDirectoryTicket
        Dim RetInfo As New CActiveDirectoryTicket()

        With RetInfo
            .ReusableTime = Me.ReusableTime
        End With

        Copy = RetInfo
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''   ¥Ð¥ê©Ú©ª©ì©ó¥¹¤ÎÆâÍÆ¤¬¾åÌ´½Ñ¤ÒÀµ¤«¤É¤¦¤«ÈÝ©Ä¤ó¤¯¤Õ
    ''' </summary>
    ''' <param name="objInfo">¾ÈÉÍ¤ò½Ô¤±³ª©´©ì©ó©Ö¥Ë©Á©ë©ª©î¸ì¤¬¤¥¤ë</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------
    Public Function Equals(ByVal objInfo As CActiveDirectoryTicket) As Boolean

        With objInfo
            ' The comparison is ordinal on the text, so "10" and "010" count as different times.
            If Not Me.ReusableTime.Equals(.ReusableTime) Then Return False
            Return True
        End With
    End Function
#End Region


End Class

End Namespace
