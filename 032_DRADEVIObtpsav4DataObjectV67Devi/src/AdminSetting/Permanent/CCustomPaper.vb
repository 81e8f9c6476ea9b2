' Pairs an On/Off switch for custom paper with a list of custom paper data. Equals treats the list
' as relevant only while this instance's switch is On. IsCustomPaperSetting gives a Boolean view
' of the switch and is left out of XML serialization.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    Public Class CCustomPaper

#Region "Constants"
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
#End Region

#Region "Properties"
        Private myCustomPaperSetting As String

        Public Property CustomPaperSetting() As String
            Get
                Return myCustomPaperSetting
            End Get
            Set(ByVal value As String)
                myCustomPaperSetting = value
            End Set
        End Property
        Public Property CustomPaperDataList() As CCustomPaperDataList
#End Region

#Region "Constructor"
        Public Sub New()
            ' Defaults to Off, so a new object's list is ignored by Equals until the switch is
            ' turned On.
            CustomPaperSetting = COMMON_OFF
            CustomPaperDataList = New CCustomPaperDataList
        End Sub
#End Region

#Region "Operations"
        ''' <summary>
        ''' Copy this instance of Object.
        ''' </summary>
        Public Function Copy() As CCustomPaper
            Dim cln As New CCustomPaper
            With cln
                .CustomPaperSetting = Me.CustomPaperSetting
                .CustomPaperDataList = Me.CustomPaperDataList.Copy
            End With
            Return cln
        End Function

        ''' <summary>
        ''' Verify a given Object to this instance of Object.
        ''' </summary>
        ''' <param name="objInfo">A given Object to be verified.</param>
        Public Function Equals(ByVal objInfo As CCustomPaper) As Boolean
            With objInfo
                If Me.CustomPaperSetting.Equals(.CustomPaperSetting) = False Then Return False
                ' If both switches are "Off" and the lists differ, Equals returns True. If both
                ' switches are "", the check above passes, then IsCustomPaperSetting rewrites this
                ' instance's value to "Off" and returns False. The list is skipped, and afterwards
                ' this object holds "Off" while objInfo still holds "". A Nothing switch on this
                ' instance throws in the check above before reaching here.
                If Me.IsCustomPaperSetting = True AndAlso Me.CustomPaperDataList.Equals(.CustomPaperDataList) = False Then Return False
            End With
            Return True

        End Function
#End Region

#Region "Additional Properties"
        <XmlIgnoreAttribute()> _
         Public Property IsCustomPaperSetting() As Boolean
            Get
                If String.IsNullOrEmpty(myCustomPaperSetting) Then myCustomPaperSetting = COMMON_OFF
                If myCustomPaperSetting.Equals(COMMON_ON) Then Return True Else Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then myCustomPaperSetting = COMMON_ON Else myCustomPaperSetting = COMMON_OFF
            End Set
        End Property
#End Region
    End Class
End Namespace
