Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' Control TSI Info
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTsiConfiguration2

        ''' <summary>
        ''' Control TSI function when Sending
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnable As String

        ''' <summary>
        ''' Print in any Box if the specified Box does not exist
        ''' </summary>
        ''' <remarks></remarks>
        Private myNotExistSpecifiedBox As String

        ''' <summary>
        ''' When printing in any box
        ''' </summary>
        ''' <remarks></remarks>
        Private myBoxNo As String

        ''' <summary>
        ''' TSI INFO List
        ''' </summary>
        ''' <remarks></remarks>
        Private myTsiList As CTsiCollection

        ''' <summary>
        ''' Common constant COMMON_ON 
        ''' </summary>
        ''' <remarks></remarks>
        Private Const COMMON_ON As String = "On"

        ''' <summary>
        ''' Common constant COMMON_OFF 
        ''' </summary>
        ''' <remarks></remarks>
        Private Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Holds "On", "Off" or empty; only "On" reads as True through IsPrintAfterReceived.
        ''' </summary>
        Private myPrintAfterReceived As String

        ''' <summary>
        ''' Control TSI function when Sending
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Print in any Box if the specified Box does not exist. 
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
        ''' When printing in any box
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

        Public Property PrintAfterReceived As String
            Get
                Return myPrintAfterReceived
            End Get
            Set(ByVal value As String)
                myPrintAfterReceived = value
            End Set
        End Property

        ''' <summary>
        ''' TSI INFO List
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TsiList() As CTsiCollection
            Get
                Return myTsiList
            End Get
            Set(ByVal Value As CTsiCollection)
                myTsiList = Value
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Enable uses "False" text while PrintAfterReceived starts empty. A fresh instance
            ' therefore reads IsPrintAfterReceived as False.
            myEnable = "False"
            myNotExistSpecifiedBox = ""
            myBoxNo = ""
            myPrintAfterReceived = ""
            ' TsiList must stay non-null, because Copy, Equals and the IsLinkedTo methods read it
            ' without a check.
            myTsiList = New CTsiCollection()
        End Sub

        Public Function Copy() As CTsiConfiguration2
            Dim objNewInstance As New CTsiConfiguration2
            With objNewInstance
                .Enable = Me.Enable
                .NotExistSpecifiedBox = Me.NotExistSpecifiedBox
                .BoxNo = Me.BoxNo
                .PrintAfterReceived = Me.PrintAfterReceived
                ' Copies the list entry by entry, so editing the copy's TSI entries leaves this
                ' instance unchanged.
                .TsiList = Me.TsiList.Copy()
            End With
            Return objNewInstance
        End Function

        ''' <summary>
        ''' All five members must be non-null on both sides. Strings compare as exact text, and
        ''' TsiList compares entry by entry in order.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTsiConfiguration2) As Boolean
            Dim objTarget As CTsiConfiguration2 = objInfo
            If Not Me.Enable.Equals(objTarget.Enable) Then
                Return False
            End If
            If Not Me.NotExistSpecifiedBox.Equals(objTarget.NotExistSpecifiedBox) Then
                Return False
            End If
            If Not Me.BoxNo.Equals(objTarget.BoxNo) Then
                Return False
            End If
            If Not Me.PrintAfterReceived.Equals(objTarget.PrintAfterReceived) Then
                Return False
            End If
            If Not Me.TsiList.Equals(objTarget.TsiList) Then
                Return False
            End If
            objTarget = Nothing
            Return True
        End Function


        ''' <summary>
        ''' Whether I specify the Abbr as the destination
        ''' </summary>
        ''' <param name="abbrNo"></param>
        ''' <returns>true:Yes the destination is the abbr
        ''' False:No, the destination isn't that abbr</returns>
        ''' <remarks></remarks>
        Public Function IsLinkedToAbbr(ByVal abbrNo As String) As Boolean

            ' True if any entry routes to this abbreviated number; an empty list gives False. Each
            ' entry also checks its Destination, so a leftover AbbrNo on a Box entry does not
            ' count.
            For Each setting As CTsiSetting In Me.TsiList
                If setting.IsLinkedToAbbr(abbrNo) Then
                    Return True
                End If
            Next
            Return False

        End Function

        ''' <summary>
        ''' Whether I specify the GroupAbbr as the destination
        ''' </summary>
        ''' <param name="groupAbbrNo"></param>
        ''' <returns>true:Yes the destination is the groupabbr
        ''' False:No, the destination isn't that groupabbr</returns>
        ''' <remarks></remarks>
        Public Function IsLinkedToGroupAbbr(ByVal groupAbbrNo As String) As Boolean
            ' Same scan for group numbers. It stops at the first match, and an empty list gives
            ' False.
            For Each setting As CTsiSetting In Me.TsiList
                If setting.IsLinkedToGroupAbbr(groupAbbrNo) Then
                    Return True
                End If
            Next
            Return False

        End Function

        ''' <summary>
        ''' True when some entry has Destination "Box" and this BoxNo. The text must match exactly,
        ''' so "5" does not match "005".
        ''' </summary>
        Public Function IsLinkedToBox(ByVal boxID As String) As Boolean
            For Each setting As CTsiSetting In Me.TsiList
                If setting.IsLinkedToBox(boxID) Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Control TSI Info list Print status property
        ''' </summary>
        ''' <value>bool</value>
        ''' <returns>bool</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsPrintAfterReceived() As Boolean
            Get
                ' Exact and case-sensitive, so "on" or "True" read as False. The IsNullOrEmpty
                ' test makes Nothing read as False instead of throwing.
                Return (Not String.IsNullOrEmpty(myPrintAfterReceived) AndAlso (myPrintAfterReceived.Equals(COMMON_ON)))
            End Get
            Set(ByVal value As Boolean)
                ' Writes "On" or "Off", never empty. After setting False, this instance no longer
                ' Equals a fresh one whose field is "", although both read False. XmlIgnore keeps
                ' this Boolean out of the XML; PrintAfterReceived carries the value.
                If value Then
                    myPrintAfterReceived = COMMON_ON
                Else
                    myPrintAfterReceived = COMMON_OFF
                End If
            End Set
        End Property


    End Class


End Namespace
