Imports System.Xml.Serialization
Namespace AdminSetting.Permanent
    '''<summary>
    ''' Tsi Settings.
    '''</summary>
    '''<remarks>
    ''' ver1.92 TSI項目追加に伴う変更
    '''</remarks>
    Public Class CTsi
#Region "Member Variables - Read/Write Property"
        ''' <summary>
        ''' Stored as the text "False"/"True", while PrintAfterReceived uses "On"/"Off", so the two
        ''' flags in this class use different text forms.
        ''' </summary>
        Private myEnable As String = "False"
        Private myNotExistSpecifiedBox As String = ""
        Private myBoxNo As String = ""
        Private myTsiList As New Parameter.CTsiCollection()
        ''' <summary>
        ''' Empty until set. IsPrintAfterReceived reads empty as off but, unlike the CSecurity
        ''' flags, leaves the field empty.
        ''' </summary>
        Private myPrintAfterReceived As String = "" 'ver1.92 Add
        Private myTsiConfiguration2 As New Parameter.CTsiConfiguration2()
#End Region

#Region " Constants "
        ''' <summary>
        ''' Private, so code outside this class cannot refer to these names, yet
        ''' IsPrintAfterReceived reads only the exact text "On" as true.
        ''' </summary>
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"
#End Region

#Region " New "
        '''<summary>
        ''' Constructor
        '''</summary>
        '''<remarks>
        '''</remarks>
        Public Sub New()
        End Sub
#End Region

#Region " Property "
        '''<summary>
        ''' Tsi Enable
        '''</summary>
        '''<remarks>
        ''' </remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        '''<summary>
        ''' Not Exist Specified Box
        '''</summary>
        '''<remarks>
        ''' Not Exist Specified Box Setting.
        '''</remarks>
        Public Property NotExistSpecifiedBox() As String
            Get
                Return myNotExistSpecifiedBox
            End Get
            Set(ByVal value As String)
                myNotExistSpecifiedBox = value
            End Set
        End Property

        Public Property BoxNo() As String
            Get
                Return myBoxNo
            End Get
            Set(ByVal value As String)
                myBoxNo = value
            End Set
        End Property

        '''<summary>
        ''' Tsi List.
        '''</summary>
        '''<remarks>
        '''</remarks>
        Public Property TsiList() As Parameter.CTsiCollection
            Get
                Return myTsiList
            End Get
            Set(ByVal value As Parameter.CTsiCollection)
                myTsiList = value
            End Set
        End Property

        '''<summary>
        ''' 'ver1.92
        '''</summary>
        Public Property PrintAfterReceived() As String
            Get
                Return myPrintAfterReceived
            End Get
            Set(ByVal value As String)
                myPrintAfterReceived = value
            End Set
        End Property

        '''<summary>
        ''' Tsi Configuration2.
        '''</summary>
        Public Property TsiConfiguration2() As Parameter.CTsiConfiguration2
            Get
                Return myTsiConfiguration2
            End Get
            Set(ByVal value As Parameter.CTsiConfiguration2)
                myTsiConfiguration2 = value
            End Set
        End Property
#End Region

#Region " Method "
        '''<summary>
        ''' Make the copy of itself.
        '''</summary>
        '''<remarks>
        ''' Make the copy of itself.
        '''</remarks>
        Public Function Copy() As CTsi
            Dim cloneObjInfo As New CTsi()
            With cloneObjInfo
                .Enable() = Me.Enable()
                .NotExistSpecifiedBox() = Me.NotExistSpecifiedBox()
                .BoxNo() = Me.BoxNo()
                ' The list and the configuration are taken through their own Copy, so editing the
                ' clone's list does not change this instance.
                .TsiList() = Me.TsiList().Copy()
                .PrintAfterReceived() = Me.PrintAfterReceived() 'ver1.92 
                .TsiConfiguration2() = Me.TsiConfiguration2().Copy()
            End With

            Return cloneObjInfo
        End Function

        '''<summary>
        ''' Checks equality of values
        '''</summary>
        '''<remarks>
        ''' Checks equality of values of two instances
        '''</remarks>
        Public Function Equals(ByVal objInfo As CTsi) As Boolean
            ' Overloads Object.Equals. objInfo and this instance's string fields must not be
            ' Nothing, or NullReferenceException is thrown. Strings compare ordinally and
            ' case-sensitively.
            Dim tmpObjInfo As CTsi

            tmpObjInfo = objInfo
            If False = Me.Enable().Equals(tmpObjInfo.Enable()) Then Return False
            If False = Me.NotExistSpecifiedBox().Equals(tmpObjInfo.NotExistSpecifiedBox()) Then Return False
            If False = Me.BoxNo().Equals(tmpObjInfo.BoxNo()) Then Return False
            If False = Me.TsiList().Equals(tmpObjInfo.TsiList()) Then Return False
            If False = Me.PrintAfterReceived().Equals(tmpObjInfo.PrintAfterReceived()) Then Return False 'ver1.92
            If False = Me.TsiConfiguration2().Equals(tmpObjInfo.TsiConfiguration2()) Then Return False
            tmpObjInfo = Nothing

            Return True
        End Function

        '''<summary>
        ''' Check whether specified AbbrNo is used in this TSI
        '''</summary>
        '''<remarks>
        ''' True if specified AbbrNo is used in this TSI.
        '''</remarks>
        Public Function IsLinkedToAbbr(ByVal abbrNo As String) As Boolean
            Dim TsiItem As Parameter.CTsiSetting
            ' Stops at the first setting that reports a link, and an empty list returns False. The
            ' group and box checks below follow the same pattern.
            For Each TsiItem In Me.TsiList
                If TsiItem.IsLinkedToAbbr(abbrNo) Then
                    Return True
                End If
            Next

            Return False
        End Function

        '''<summary>
        ''' Check whether specified GroupAbbrNo is used in this TSI
        '''</summary>
        '''<remarks>
        ''' True if specified GroupAbbrNo is used in this TSI.
        '''</remarks>
        Public Function IsLinkedToGroupAbbr(ByVal groupAbbrNo As String) As Boolean
            Dim TsiItem As Parameter.CTsiSetting
            For Each TsiItem In Me.TsiList
                If TsiItem.IsLinkedToGroupAbbr(groupAbbrNo) Then
                    Return True
                End If
            Next

            Return False
        End Function

        '''<summary>
        ''' Check whether specified BoxID is used in this TSI
        '''</summary>
        '''<remarks>
        ''' True if specified BoxID is used in this TSI.
        '''</remarks>
        Public Function IsLinkedToBox(ByVal boxID As String) As Boolean
            Dim TsiItem As Parameter.CTsiSetting
            For Each TsiItem In Me.TsiList
                If TsiItem.IsLinkedToBox(boxID) Then
                    Return True
                End If
            Next

            Return False
        End Function

        '''<summary>
        ''' Check whether PrintAfterReceived setting is on or not
        '''</summary>
        '''<remarks>
        ''' True if PrintAfterReceived setting is on.
        '''</remarks>
        <XmlIgnore()> _
        Public Property IsPrintAfterReceived() As Boolean
            Get
                ' Nothing or empty reads as False without changing the field, so Equals still sees
                ' the empty text.
                If myPrintAfterReceived Is Nothing OrElse myPrintAfterReceived.Length = 0 Then
                    Return False
                Else
                    If myPrintAfterReceived.Equals(COMMON_ON) Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Always writes "On" or "Off", so after a set the field is never empty.
                If value Then
                    myPrintAfterReceived = COMMON_ON
                Else
                    myPrintAfterReceived = COMMON_OFF
                End If
            End Set
        End Property

#End Region
    End Class
End Namespace
