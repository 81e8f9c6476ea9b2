' Holds the Active Directory domain name for one authentication server entry as an
' XML-serialisable value object. The domain starts as an empty string. Copy builds a fresh
' instance carrying the same text, and Equals compares that text, so a copy compares equal to its
' source until either side changes.
Imports System
Imports System.xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common

Namespace UserAuth.Parameter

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
        ' Starting at an empty string rather than Nothing lets Equals call String.Equals on this
        ' field for a freshly constructed object.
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
        ' The new instance is independent of Me; strings are immutable, so handing over the same
        ' text is enough.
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
            ' Ordinal, case-sensitive comparison: "corp" and "CORP" differ. objInfo must not be
            ' Nothing, because reading its property through the With block raises
            ' NullReferenceException.
            If Not Me.ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) Then Return False
            Return True
        End With
    End Function

#End Region

End Class

End Namespace
