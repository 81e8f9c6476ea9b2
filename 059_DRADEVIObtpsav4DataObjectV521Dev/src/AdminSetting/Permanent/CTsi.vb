' Holds TSI settings: an Enable text, two box-related texts, a PrintAfterReceived On/Off text, a
' CTsiCollection of CTsiSetting entries and a second nested configuration object. The constructor
' gives every field a non-Nothing value, and Copy copies both nested objects through their own
' Copy. Equals compares all six fields in order and stops at the first difference. The IsLinkedTo
' methods scan TsiList and report whether any entry refers to a given abbrNo, groupAbbrNo or
' boxID.
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent

    '************************************************************
    '* Project Name   : System/DataObject
    '*
    '* Class Name     : CTsi
    '* 
    '* Create Date    : 2011/10/03
    '* 
    '* Desctiption    : TSIİ’è“à—eî•ñƒNƒ‰ƒX
    '************************************************************
    Public Class CTsi

#Region " Constant "
        ''' <summary>
        ''' C“I‚ÌİŒvİ’èƒIƒ“
        ''' </summary>
        Private Const COMMON_ON As String = "On"

        ''' <summary>
        ''' C“I‚ÌİŒvİ’èƒIƒt
        ''' </summary>
        Private Const COMMON_OFF As String = "Off"

#End Region

#Region " Member Variables "
        ''' <summary>
        ''' TSI‚ÌTsi Enable
        ''' </summary>
        Private myEnable As String

        ''' <summary>
        ''' ‘—M“úŠú“ü—Í—p–|—–{ƒbƒN
        ''' </summary>
        Private myNotExistSpecifiedBox As String

        ''' <summary>
        ''' ‘—M“úŠú“ü—Í—p–|—–{ƒbƒN
        ''' </summary>
        Private myBoxNo As String

        ''' <summary>
        ''' TSI list
        ''' </summary>
        Private myTsiList As CTsiCollection

        ''' <summary>
        ''' PrintAfterReceived
        ''' </summary>
        Private myPrintAfterReceived As String

        ''' <summary>
        ''' TSIİ’è“à—eî•ñ‚Ì2
        ''' </summary>
        Private myTsiConfiguration2 As CTsiConfiguration2

#End Region

#Region " Properties "
        ''' <summary>
        ''' TSI‚ÌTsi Enable 
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' ‘—M“úŠú“ü—Í—p–|—–{ƒbƒN 
        ''' </summary>
        Public Property NotExistSpecifiedBox() As String
            Get
                Return myNotExistSpecifiedBox
            End Get
            Set(ByVal value As String)
                myNotExistSpecifiedBox = value
            End Set
        End Property

        ''' <summary>
        ''' ‘—M“úŠú“ü—Í—p–|—–{ƒbƒN 
        ''' </summary>
        Public Property BoxNo() As String
            Get
                Return myBoxNo
            End Get
            Set(ByVal value As String)
                myBoxNo = value
            End Set
        End Property

        ''' <summary>
        ''' TSI list
        ''' </summary>
        Public Property TsiList() As CTsiCollection
            Get
                Return Me.myTsiList
            End Get
            Set(ByVal value As CTsiCollection)
                Me.myTsiList = value
            End Set
        End Property

        ''' <summary>
        ''' PrintAfterReceived
        ''' </summary>
        Public Property PrintAfterReceived() As String
            Get
                Return myPrintAfterReceived
            End Get
            Set(ByVal value As String)
                myPrintAfterReceived = value
            End Set
        End Property

        ''' <summary>
        ''' TSIİ’è“à—eî•ñ‚Ì2
        ''' </summary>
        Public Property TsiConfiguration2() As CTsiConfiguration2
            Get
                Return myTsiConfiguration2
            End Get
            Set(ByVal value As CTsiConfiguration2)
                myTsiConfiguration2 = value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()
            ' Enable starts as the text "False"; no member of this class converts it to Boolean.
            Me.myEnable = "False"
            Me.myNotExistSpecifiedBox = ""
            Me.myBoxNo = ""
            ' An empty collection, not Nothing, so the IsLinkedTo loops return False and Copy and
            ' Equals can call into it.
            Me.myTsiList = New CTsiCollection
            Me.myPrintAfterReceived = ""
            Me.myTsiConfiguration2 = New CTsiConfiguration2
        End Sub

        ''' <summary>
        ''' ƒCƒ“ƒ^[ƒtƒFƒCƒXŒÅ’èƒAƒNƒZƒXİ’è‚ÌƒNƒ‰ƒX‚ğƒRƒs[‚µA•Ô‚·
        ''' </summary>
        ''' <returns>ƒCƒ“ƒ^[ƒtƒFƒCƒXƒƒ“ƒeƒi“à•”—p‚ÌƒCƒ“ƒ^[ƒtƒFƒCƒXŒÅ’èƒAƒNƒZƒXİ’èƒNƒ‰ƒX</returns>
        Public Function Copy() As CTsi
            Dim objTsi As New CTsi
            With objTsi
                .Enable = Me.Enable
                .NotExistSpecifiedBox = Me.NotExistSpecifiedBox
                .BoxNo = Me.BoxNo
                ' Both nested objects go through their own Copy, so changes to the copy's list or
                ' configuration do not reach this instance.
                .TsiList = Me.TsiList.Copy
                .PrintAfterReceived = Me.PrintAfterReceived
                .TsiConfiguration2 = Me.TsiConfiguration2.Copy()
            End With
            Return objTsi
        End Function

        ''' <summary>
        ''' İ’èî•ñ‚Æˆø”‚Ìİ’èî•ñ‚ğ”äŠr‚·‚éB
        ''' </summary>
        ''' <param name="objInfo">”äŠr‘ÎÛ‚ÌİŒvî•ñ</param>
        ''' <returns>True=‘S€–Ú“™ˆê/False=‚P€–Ú‚Å‚à•s“™ˆê</returns>
        Public Overloads Function Equals(ByVal objInfo As CTsi) As Boolean
            ' This is an overload for CTsi, not an override of Object.Equals. objInfo must not be
            ' Nothing, and the text comparisons are ordinal and case-sensitive.
            Dim obj As CTsi = objInfo
            If Me.Enable.Equals(obj.Enable) = False Then
                Return False
            End If
            If Me.NotExistSpecifiedBox.Equals(obj.NotExistSpecifiedBox) = False Then
                Return False
            End If
            If Me.BoxNo.Equals(obj.BoxNo) = False Then
                Return False
            End If
            ' List equality is whatever CTsiCollection's Equals defines, for example whether entry
            ' order matters.
            If Me.TsiList.Equals(obj.TsiList) = False Then
                Return False
            End If
            If Me.PrintAfterReceived.Equals(obj.PrintAfterReceived) = False Then
                Return False
            End If
            If Me.TsiConfiguration2.Equals(obj.TsiConfiguration2) = False Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Š‡ˆø”»’è
        ''' </summary>
        Public Function IsLinkedToAbbr(ByVal abbrNo As String) As Boolean
            Dim Tsi As CTsiSetting

            ' Returns True at the first entry whose own IsLinkedToAbbr reports a link, without
            ' checking the rest. An empty TsiList returns False.
            For Each Tsi In Me.TsiList
                If Tsi.IsLinkedToAbbr(abbrNo) = True Then
                    Return True
                End If
            Next Tsi

            Return False
        End Function

        ''' <summary>
        ''' ƒOƒ‹[ƒv‚Ìˆø”‚ÉVŠKƒfƒ^[ƒ~ƒlˆø”İ’è‚ª“o˜^‚³‚ê‚Ä‚¢‚é‚©ŠmF
        ''' </summary>
        Public Function IsLinkedToGroupAbbr(ByVal groupAbbrNo As String) As Boolean
            ' Same first-match scan as IsLinkedToAbbr, delegating each entry's check to
            ' CTsiSetting.IsLinkedToGroupAbbr.
            For Each tsi As CTsiSetting In Me.TsiList
                If tsi.IsLinkedToGroupAbbr(groupAbbrNo) = True Then
                    Return True
                End If
            Next tsi

            Return False
        End Function

        ''' <summary>
        ''' ŒÅ’èƒ{ƒbƒNƒXŠm”F
        ''' </summary>
        Public Function IsLinkedToBox(ByVal boxID As String) As Boolean
            ' Same first-match scan, delegating to CTsiSetting.IsLinkedToBox. No entries means
            ' False.
            For Each Tsi As CTsiSetting In Me.TsiList
                If Tsi.IsLinkedToBox(boxID) = True Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' PrintAfterReceived
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsPrintAfterReceived As Boolean
            Get
                ' Unlike the On/Off views in the other settings classes, an empty or Nothing field
                ' reads False without being rewritten to "Off". Reading therefore never changes
                ' what Equals or XmlSerializer sees.
                If myPrintAfterReceived Is Nothing OrElse myPrintAfterReceived.Length = 0 Then
                    Return False
                Else
                    ' Only exactly "On" reads True; "Off", "ON" or any other text reads False.
                    If myPrintAfterReceived.Equals(COMMON_ON) Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes only "On" or "Off", so a value set here reads back unchanged.
                If value Then
                    myPrintAfterReceived = COMMON_ON
                Else
                    myPrintAfterReceived = COMMON_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
