' Holds one Active Directory domain entry as three strings, Index, Entry and
' ActiveDirectoryDomain, serialized under the XML type name ActiveDirectoryDomainInfo. The
' constructor gives every field a non-null value, Copy builds a new instance field by field, and
' Equals compares the same three fields of two instances.
Imports System
Imports System.xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common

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
    ''' These defaults mean a fresh instance never holds Nothing, which Equals relies on when it
    ''' calls Equals on its own fields.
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

    ''' <summary>
    ''' Entry is text, not Boolean, so Equals compares its exact spelling; "False" and "false" count
    ''' as different.
    ''' </summary>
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
        ' Strings are immutable, so setting a property on the copy never changes the original.
        Dim RetInfo As New CActiveDirectoryDomainInfo()

        With RetInfo
            .Index = Me.Index                                   'Index
            .Entry = Me.Entry                           'ÅÐÏ¿¾õÂÖ
            .ActiveDirectoryDomain = Me.ActiveDirectoryDomain                   'ÆüÉÕ»þ¹ï
        End With

        ' Assigning to the function name sets the value that Copy returns.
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

        ' Each field is compared with String.Equals, which is ordinal and case-sensitive, so
        ' domains "Corp" and "corp" differ; the first mismatch returns False. None of this
        ' instance's three fields may be Nothing, since Equals is called on each of them.
        With objInfo
            If Not Me.Index.Equals(.Index) Then Return False
            If Not Me.Entry.Equals(.Entry) Then Return False
            If Not Me.ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) Then Return False
            Return True
        End With
    End Function

#End Region

End Class

End Namespace
