' Carries a ticket reusable-time setting as free text, serialised under the XML type name
' ActiveDirectoryTicket. It follows the same copy-and-compare pattern as the domain info: the
' constructor sets an empty string, Copy returns a new instance with the same text, and Equals
' compares that text.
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
<System.Xml.Serialization.XmlTypeAttribute("ActiveDirectoryTicket")> _
Public Class CActiveDirectoryTicket

#Region "Constructor"
    Public Sub New()
        ' An empty string, not Nothing, keeps Equals from failing when it is called on a new
        ' instance.
        myReusableTime = ""
    End Sub
#End Region

#Region "Properties"
    ''' <summary>
    ''' Kept as text and never parsed here, so no range or unit is enforced; whatever the caller
    ''' sets is serialised as is.
    ''' </summary>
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
            ' The comparison is on text, not on a number: "10" and "010" are unequal even if both
            ' mean the same time. objInfo must not be Nothing.
            If Not Me.ReusableTime.Equals(.ReusableTime) Then Return False
            Return True
        End With
    End Function
#End Region


End Class

End Namespace
