' Keeps a custom paper switch as the string "On" or "Off", together with a list of custom paper
' size data, and offers a Boolean view of the switch. IsCustomPaperSetting maps the string to True
' only for an exact "On", and writing it stores one of the two constants. Equals always compares
' the switch strings. It compares the size lists only when this object's switch reads On, so the
' list counts for equality only while custom paper is enabled.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' CustomPaperæƒ…å ±
    ''' </summary>
    Public Class CCustomPaper

#Region "Const Field"
        ''' <summary>
        ''' These are the string forms of the switch. The Boolean property writes exactly these and
        ''' reads "On" case-sensitively, so "on" reads as False.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
#End Region

#Region "Members"
        ''' <summary>
        ''' ã‚«ã‚¹ã‚¿ãƒ ç”¨ç´™ã®è¨­å®šå¯å¦
        ''' </summary>
        Private myCustomPaperSetting As String = COMMON_OFF
        ''' <summary>
        ''' ã‚«ã‚¹ã‚¿ãƒ ç”¨ç´™ã®ã‚µã‚¤ã‚ºæƒ…å ±
        ''' </summary>
        Private myCustomPaperDataList As New CCustomPaperDataList
#End Region

#Region "Accessor"
        ''' <summary>
        ''' ã‚«ã‚¹ã‚¿ãƒ ç”¨ç´™ã®è¨­å®šå¯å¦
        ''' </summary>
        Public Property CustomPaperSetting() As String
            Get
                Return (myCustomPaperSetting)
            End Get
            Set(ByVal _value As String)
                ' Any string is stored unchanged, including Nothing or text other than the two
                ' constants.
                myCustomPaperSetting = _value
            End Set
        End Property
        ''' <summary>
        ''' ã‚«ã‚¹ã‚¿ãƒ ç”¨ç´™ã®ã‚µã‚¤ã‚ºæƒ…å ±
        ''' </summary>
        Public Property CustomPaperDataList() As CCustomPaperDataList
            Get
                Return (myCustomPaperDataList)
            End Get
            Set(ByVal _value As CCustomPaperDataList)
                myCustomPaperDataList = _value
            End Set
        End Property
#End Region

#Region "Copy/Equals"
        ''' <summary>
        ''' ã‚·ãƒªã‚¢ãƒ«åŒ–ï¼ˆè¤‡è£½æ™‚ï¼‰
        ''' </summary>
        Public Function Copy() As CCustomPaper
            Dim _obj As New CCustomPaper

            With _obj
                ' The switch string is assigned directly, while the list goes through its own
                ' Copy.
                .CustomPaperSetting = Me.CustomPaperSetting
                .CustomPaperDataList = Me.CustomPaperDataList.Copy
            End With

            Return (_obj)
        End Function
        ''' <summary>
        ''' åŒç­‰æ€§ç¢ºä¿
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCustomPaper) As Boolean
            With objInfo
                ' The comparison is ordinal and case-sensitive. This side's string must not be
                ' Nothing here, though a Nothing on the other side just gives False.
                If Me.CustomPaperSetting.Equals(.CustomPaperSetting) = False Then
                    Return (False)
                End If
                ' Reading the flag can also rewrite an empty string on this object to "Off".
                ' Example: both sides "Off" with different lists still return True, because the
                ' list check is skipped.
                If Me.IsCustomPaperSetting = True Then
                    If Me.CustomPaperDataList.Equals(.CustomPaperDataList) = False Then
                        Return (False)
                    End If
                End If
            End With
            Return (True)
        End Function
#End Region

#Region "Check StateCheck"
        ''' <summary>
        ''' CustomPaperè¨­å®šãƒ•ãƒ©ã‚°
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsCustomPaperSetting() As Boolean
            Get
                ' Nothing or empty is normalised to "Off" in the field itself. Just reading the
                ' flag therefore changes what CustomPaperSetting returns afterwards.
                If String.IsNullOrEmpty(myCustomPaperSetting) Then
                    myCustomPaperSetting = COMMON_OFF
                End If
                If myCustomPaperSetting.Equals(COMMON_ON) Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writing the flag always leaves one of the two constants in the field.
                If Value Then
                    myCustomPaperSetting = COMMON_ON
                Else
                    myCustomPaperSetting = COMMON_OFF
                End If
            End Set
        End Property
#End Region

    End Class
End Namespace
