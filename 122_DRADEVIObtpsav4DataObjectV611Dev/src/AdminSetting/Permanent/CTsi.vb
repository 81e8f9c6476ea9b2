Namespace AdminSetting.Permanent
''' <summary>
''' TSI class
''' </summary>
''' <remarks></remarks>
Public Class CTsi

#Region "Common"
    ''' <summary>
    ''' IsPrintAfterReceived recognises only COMMON_ON, and the match is case-sensitive, so "on"
    ''' reads as False.
    ''' </summary>
    Private Const COMMON_ON As String = "On"
    Private Const COMMON_OFF As String = "Off"
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Show "RecipientSelect" screen enable or disable
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Every field starts non-Nothing because Copy and Equals call members on each one without
        ' a check. Enable is text and starts as "False", not a Boolean.
        myEnable = "False"
        myNotExistSpecifiedBox = ""
        myBoxNo = ""
        ' TsiList and TsiConfiguration2 are passed through their own Copy and Equals, so a fresh
        ' object is needed here rather than Nothing.
        myTsiList = New Parameter.CTsiCollection
        myPrintAfterReceived = ""
        myTsiConfiguration2 = New Parameter.CTsiConfiguration2
		myTargetNo = "" 'OM2014032 
    End Sub

#End Region

#Region "Function"

    ''' <summary>
    ''' Copy
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CTsi
        ' Strings are shared with the new object as they are. The list and the extension settings
        ' go through their own Copy instead of sharing this record's references.
        Dim objNewObj As New CTsi
        With objNewObj
            .Enable = Me.Enable
            .NotExistSpecifiedBox = Me.NotExistSpecifiedBox
            .BoxNo = Me.BoxNo
            .TsiList = Me.TsiList.Copy()
            .PrintAfterReceived = Me.PrintAfterReceived
            .TsiConfiguration2 = Me.TsiConfiguration2.Copy()
            .TargetNo = Me.TargetNo 'OM2014032 
        End With
        Return objNewObj
    End Function

    ''' <summary>
    ''' Equals
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CTsi) As Boolean
        ' objInfo and every field of this object must be non-Nothing. A Nothing field on objInfo's
        ' side only compares unequal. Fields are checked in declaration order, the first mismatch
        ' returns False, and text is compared case-sensitively.
        With objInfo
            If Not Me.Enable.Equals(.Enable) Then Return False
            If Not Me.NotExistSpecifiedBox.Equals(.NotExistSpecifiedBox) Then Return False
            If Not Me.BoxNo.Equals(.BoxNo) Then Return False
            If Not Me.TsiList.Equals(.TsiList) Then Return False
            If Not Me.PrintAfterReceived.Equals(.PrintAfterReceived) Then Return False
            If Not Me.TsiConfiguration2.Equals(.TsiConfiguration2) Then Return False

			' TargetNo is part of the comparison, so a change to it alone counts as a change.
			If Not Me.TargetNo.Equals(.TargetNo) Then Return False 'OM2014032 
        End With
        ' Assigning the function name sets the return value. This line is reached only when every
        ' field matched.
        Equals = True
    End Function

    ''' <summary>
    ''' Check if TSI is linked to Abbreviations or not
    ''' </summary>
    ''' <param name="abbrNo">Abbreviation No.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsLinkedToAbbr(ByVal abbrNo As String) As Boolean
        ' Stops at the first setting linked to abbrNo. An empty TsiList gives False.
        For Each objInfo As Parameter.CTsiSetting In Me.TsiList
            If objInfo.IsLinkedToAbbr(abbrNo) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Check if TSI is linked to Group Abbreviations or not
    ''' </summary>
    ''' <param name="groupAbbrNo">Group Abbreviation No.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsLinkedToGroupAbbr(ByVal groupAbbrNo As String) As Boolean
        ' Stops at the first setting linked to groupAbbrNo. An empty list gives False.
        For Each objInfo As Parameter.CTsiSetting In Me.TsiList
            If objInfo.IsLinkedToGroupAbbr(groupAbbrNo) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Check if TSI is linked to Box or not
    ''' </summary>
    ''' <param name="boxID">Box ID</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsLinkedToBox(ByVal boxID As String) As Boolean
        ' Stops at the first setting linked to boxID. An empty list gives False.
        For Each objInfo As Parameter.CTsiSetting In Me.TsiList
            If objInfo.IsLinkedToBox(boxID) Then
                Return True
            End If
        Next
        Return False
    End Function
#End Region

#Region "Properties"

    Private myEnable As String
    Private myNotExistSpecifiedBox As String
    Private myBoxNo As String
    Private myTsiList As Parameter.CTsiCollection
    Private myPrintAfterReceived As String
    Private myTsiConfiguration2 As Parameter.CTsiConfiguration2
	Private myTargetNo As String 'OM2014032 

    ''' <summary>
    ''' Show "Select Recepient" screen enable or disable
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting if not exist specified Box at Communication Management Report
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property NotExistSpecifiedBox() As String
        Get
            Return myNotExistSpecifiedBox
        End Get
        Set(ByVal Value As String)
            myNotExistSpecifiedBox = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting Communication Management Report Box No. (BOX001 - BOX006)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property BoxNo() As String
        Get
            Return myBoxNo
        End Get
        Set(ByVal Value As String)
            myBoxNo = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting the number which is left in TSI when all the settings is deleted
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TargetNo() As String
        Get
            Return myTargetNo
        End Get
        Set(ByVal Value As String)
            myTargetNo = Value
        End Set
    End Property

    ''' <summary>
    ''' TSI Common list setting
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' TSI Common list setting
    ''' </remarks>
    Public Property TsiList() As Parameter.CTsiCollection
        Get
            Return myTsiList
        End Get
        Set(ByVal Value As Parameter.CTsiCollection)
            myTsiList = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting of TSI Common information at Communication Management Report
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property PrintAfterReceived() As String
        Get
            Return myPrintAfterReceived
        End Get
        Set(ByVal Value As String)
            myPrintAfterReceived = Value
        End Set
    End Property

    ''' <summary>
    ''' TSI Extension Information Confirm
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' TSI Extension Information Confirm
    ''' </remarks>
    Public Property TsiConfiguration2() As Parameter.CTsiConfiguration2
        Get
            Return myTsiConfiguration2
        End Get
        Set(ByVal Value As Parameter.CTsiConfiguration2)
            myTsiConfiguration2 = Value
        End Set
    End Property

    ''' <summary>
    ''' Check the property is "On" or not (related to COMMON_ON)
    ''' </summary>
    ''' <value>[IN] Status</value>
    ''' <returns>[OUT] Status is "On" or error</returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsPrintAfterReceived() As Boolean
        Get
            ' XmlIgnore keeps this out of serialization, and PrintAfterReceived carries the stored
            ' value. Nothing or empty reads as False and is left unchanged.
            If myPrintAfterReceived Is Nothing OrElse myPrintAfterReceived.Length = 0 Then
                Return False
            End If

            If myPrintAfterReceived.Equals(COMMON_ON) Then
                Return True
            End If

            ' Any other text, COMMON_OFF included, reads as False.
            Return False
        End Get
        Set(ByVal Value As Boolean)
            ' Writes only COMMON_ON or COMMON_OFF, which replaces whatever text was stored.
            If Value Then
                myPrintAfterReceived = COMMON_ON
            Else
                myPrintAfterReceived = COMMON_OFF
            End If
        End Set
    End Property

#End Region

End Class
End Namespace
