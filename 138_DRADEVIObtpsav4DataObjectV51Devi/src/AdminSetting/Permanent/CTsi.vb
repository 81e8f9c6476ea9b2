' Keeps the permanent TSI settings: an enable flag, box-related text, a collection of TSI entries,
' a print-after-received flag and a nested configuration object, all in serializable form. Copy
' and Equals cover every stored setting. The IsLinkedTo* methods scan the TSI entries and report
' whether any entry is linked to a given abbreviation number, group abbreviation number or box ID.
' IsPrintAfterReceived gives the print-after-received text a Boolean view.
Option Strict On
Option Explicit On 
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CTsi

        ''' <summary>
        ''' CStr(False) gives "False"; this class has no Boolean wrapper for Enable, so the text is
        ''' kept as given.
        ''' </summary>
        Private myEnable As String = CStr(False)
        Private myNotExistSpecifiedBox As String = ""
        Private myBoxNo As String = ""
        ''' <summary>
        ''' Created by the initializer, so the IsLinkedTo* loops see an empty collection rather than
        ''' Nothing on a fresh instance.
        ''' </summary>
        Private myTsiList As CTsiCollection = New CTsiCollection
        ''' <summary>
        ''' Empty by default; IsPrintAfterReceived reads empty text as False without changing the
        ''' field.
        ''' </summary>
        Private myPrintAfterReceived As String = ""          ' 2012.06.07 Add 
        ''' <summary>
        ''' As New creates the nested configuration object when the instance is built, and Copy and
        ''' Equals use it directly.
        ''' </summary>
        Private myTsiConfiguration2 As New CTsiConfiguration2 ' v1.0add
        'v6.0 Start
        Private Const COMMON_ON As String = "On"
        ''' <summary>
        ''' These are private to this class and separate from the public COMMON constants in the
        ''' other settings classes.
        ''' </summary>
        Private Const COMMON_OFF As String = "Off"
        'v6.0 End
        ''' <summary>
        ''' TSI—LŒø/–³Œø
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                ' Any text is accepted; nothing here checks that it stays in the "False"/"True"
                ' form of the default.
                myEnable = value
            End Set
        End Property
        ''' <summary>
        ''' ÀŒİ‚µ‚È‚¢•ƒŠƒ“ƒN”Ô†
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NotExistSpecifiedBox() As String
            Get
                Return myNotExistSpecifiedBox
            End Get
            Set(ByVal value As String)
                myNotExistSpecifiedBox = value
            End Set
        End Property
        ''' <summary>
        ''' BOXNO
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BoxNo() As String
            Get
                Return myBoxNo
            End Get
            Set(ByVal value As String)
                myBoxNo = value
            End Set
        End Property
        ''' <summary>
        ''' TSI–¼Ì
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TsiList() As CTsiCollection
            Get
                Return myTsiList
            End Get
            Set(ByVal value As CTsiCollection)
                ' The setter keeps the reference it is given, so later changes to that collection
                ' are seen through this object as well.
                myTsiList = value
            End Set
        End Property

        '--- 2012.06.07 Add - S ---
        ''' <summary>
        ''' Printó•ñ‚­
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PrintAfterReceived() As String
            Get
                Return myPrintAfterReceived
            End Get
            Set(ByVal value As String)
                myPrintAfterReceived = value
            End Set
        End Property
        '--- 2012.06.07 Add - E ---


        'TASK-No.9-1 start
        ''' <summary>
        ''' TSI‹@”\Œo‚React2
        ''' </summary>
        ''' <value>TsiConfiguration</value>
        ''' <returns>TsiConfiguration2</returns>
        ''' <remarks></remarks>
        Public Property TsiConfiguration2() As CTsiConfiguration2
            Get
                Return myTsiConfiguration2
            End Get
            Set(ByVal Value As CTsiConfiguration2)
                myTsiConfiguration2 = Value
            End Set
        End Property
        'TASK-No.9-1 end

        Public Sub New()

        End Sub
        Public Function Copy() As CTsi
            ' String settings are assigned directly. TsiList and TsiConfiguration2 are replaced by
            ' the result of their own Copy, not by the source's references.
            Dim obj As CTsi = New CTsi
            With obj
                .Enable = Me.Enable
                .NotExistSpecifiedBox = Me.NotExistSpecifiedBox
                .BoxNo = Me.BoxNo
                .TsiList = Me.TsiList.Copy
                '--- 2012.06.07 Add - S ---
                .PrintAfterReceived = Me.PrintAfterReceived
                '--- 2012.06.07 Add - E ---
                'v1.0add
                .TsiConfiguration2 = Me.TsiConfiguration2.Copy
            End With
            Return obj
        End Function
        Public Overloads Function Equals(ByVal objInfo As CTsi) As Boolean
            ' Returns False at the first differing setting. String comparisons are ordinal and
            ' case-sensitive, and the collection and configuration are compared by their own
            ' Equals overloads.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.NotExistSpecifiedBox.Equals(.NotExistSpecifiedBox) Then Return False
                If Not Me.BoxNo.Equals(.BoxNo) Then Return False
                If Not Me.TsiList.Equals(.TsiList) Then Return False
                '--- 2012.06.07 Add - S ---
                If Not Me.PrintAfterReceived.Equals(.PrintAfterReceived) Then Return False
                '--- 2012.06.07 Add - E ---
                'v1.0add
                If Not Me.TsiConfiguration2.Equals(.TsiConfiguration2) Then Return False

            End With

            Return True
        End Function

        ''' <summary>
        ''' TSI‚É’Ç‰Á‚³‚ê‚Ä‚éƒAƒhƒŒƒX’¥‰pŸ‘–¼Ì‚Ç‚¤‚©‚ğ”»’è
        ''' </summary>
        ''' <param name="abbrNo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsLinkedToAbbr(ByVal abbrNo As String) As Boolean
            ' Scans the entries in collection order and returns True at the first one whose
            ' IsLinkedToAbbr matches. An empty list returns False. The match rule belongs to
            ' CTsiSetting.
            Dim setting As CTsiSetting
            For Each setting In TsiList
                If setting.IsLinkedToAbbr(abbrNo) Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' TSI‚É’Ç‰Á‚³‚ê‚Ä‚éƒOƒ‹[ƒvƒAƒhƒŒƒX’¥‰pŸ‘–¼Ì‚Ç‚¤‚©‚ğ”»’è
        ''' </summary>
        ''' <param name="groupAbbrNo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsLinkedToGroupAbbr(ByVal groupAbbrNo As String) As Boolean
            ' Same scan as IsLinkedToAbbr, but it asks each entry about a group abbreviation
            ' number; it stops at the first match.
            Dim setting As CTsiSetting
            For Each setting In TsiList
                If setting.IsLinkedToGroupAbbr(groupAbbrNo) Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' TSI‚É’Ç‰Á‚³‚ê‚Ä‚éƒAƒhƒŒƒX’¥‰pŸ‘–¼Ì‚Ç‚¤‚©‚ğ”»’è
        ''' </summary>
        ''' <param name="boxID"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsLinkedToBox(ByVal boxID As String) As Boolean
            ' Returns True as soon as any entry reports a link to the box ID, and False if none
            ' does or the list is empty.
            Dim setting As CTsiSetting
            For Each setting In TsiList
                If setting.IsLinkedToBox(boxID) Then
                    Return True
                End If
            Next
            Return False
        End Function

        '--- 2012.06.07 Add - S ---
        ''' <summary>
        ''' TSI Print after Received
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsPrintAfterReceived() As Boolean
            Get
                'v1.0•Ï‚í‚é
                If myPrintAfterReceived Is Nothing OrElse myPrintAfterReceived.Length = 0 Then
                    ' Unlike the getters in CSecurity and CSystemPermanentSetting, this one does
                    ' not write "Off" back, so reading it never changes what Equals or
                    ' PrintAfterReceived see.
                    Return False
                End If

                ' Only the exact, case-sensitive "On" gives True.
                If (myPrintAfterReceived.Equals(COMMON_ON)) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' After a set, the field is no longer empty. It holds "On" or "Off", so a stored
                ' "" becomes "Off" even when the value set is False.
                If value = True Then
                    myPrintAfterReceived = COMMON_ON
                Else
                    myPrintAfterReceived = COMMON_OFF
                End If
            End Set
        End Property


        '--- 2012.06.07 Add - E ---
    End Class
End Namespace
