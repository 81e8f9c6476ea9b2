' Pairs an On/Off switch, kept as text, with the list of refer groups, and gives both value-style
' Copy and Equals. The constructor starts from "Off" and an empty list, while SetDefault also
' fills that same list with 20 default groups. IsEnableReferGroup is a Boolean view of the same
' text field and is left out of XML, so only the string form is serialized.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>
    ''' ¶¬Œ §ŒÀƒOƒ‹[ƒvˆê——Ú×
    ''' </summary>
    ''' <remarks>
    ''' v3.2‚ª‘ÎŒž
    ''' </remarks>
    <XmlType([Namespace]:="DataObjectV32.Device.UserAuth.Parameter")> _
    Public Class CUserReferGroupSetting

        Dim myEnableReferGroup As String
        Public Property EnableReferGroup() As String
            Get
                Return Me.myEnableReferGroup
            End Get
            Set(ByVal Value As String)
                Me.myEnableReferGroup = Value
            End Set
        End Property

        Dim myReferGroupList As CUserReferGroupCollection
        Public Property ReferGroupList() As CUserReferGroupCollection
            Get
                Return Me.myReferGroupList
            End Get
            Set(ByVal Value As CUserReferGroupCollection)
                Me.myReferGroupList = Value
            End Set
        End Property

        ''' <summary>
        ''' MAXŒJ‚è•Ô‚µ”
        ''' </summary>
        Public Const MAX_COUNT As Integer = 20

        ''' <summary>
        ''' ƒRƒ“ƒXƒgƒ‰ƒNƒ^
        ''' </summary>
        Public Sub New()
            Me.myEnableReferGroup = "Off"
            ' A new instance holds an empty list, not the 20 entries that SetDefault builds, so
            ' callers who need the full default list must call SetDefault.
            Me.myReferGroupList = New CUserReferGroupCollection
        End Sub


        ''' <summary>
        ''' ‘ã“ü
        ''' </summary>
        Public Function Copy() As CUserReferGroupSetting

            Dim objInfo As CUserReferGroupSetting
            objInfo = New CUserReferGroupSetting()
            With objInfo
                .EnableReferGroup = Me.EnableReferGroup
                ' The list is copied entry by entry, so the copy can be edited without touching
                ' this instance's groups.
                .ReferGroupList = Me.ReferGroupList.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' ‘ÎÛƒIƒuƒWƒFƒNƒg‚Æ“ñ“I”äŠr
        ''' </summary>
        ''' <param name="objInfo">”äŠr‘ÎÛ</param>
        ''' <returns>“¯“™’l(True=“¯“™)</returns>
        Public Overloads Function Equals(ByVal objInfo As CUserReferGroupSetting) As Boolean
            Dim wkObj As CUserReferGroupSetting = objInfo

            ' Neither the argument nor this instance's switch text may be Nothing here. The text
            ' comparison is exact and case-sensitive, so "off" and "Off" differ.
            If Me.EnableReferGroup.Equals(wkObj.EnableReferGroup) = False Then
                Return False
            End If
            If Me.ReferGroupList.Equals(wkObj.ReferGroupList) = False Then
                Return False
            End If
            wkObj = Nothing

            Return True
        End Function

        ''' <summary>
        ''' ‚·‚×‚Ä‚Ì’l‚ðÄ‚«•œ‚¦
        ''' </summary>
        Public Sub SetDefault()
            With Me
                .myEnableReferGroup = "Off"
                ' Resets the existing list object in place rather than assigning a new one, so any
                ' caller holding the list reference sees the 20 default groups.
                .myReferGroupList.SetDefault()
            End With
        End Sub

        ''' <summary>
        ''' XMLSerializer—p
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableReferGroup() As Boolean
            Get
                ' Only the exact text "Off" reads as False, while "On", "" or any other text reads
                ' as True.
                If myEnableReferGroup = "Off" Then Return False Else Return True
            End Get
            Set(ByVal value As Boolean)
                If value Then myEnableReferGroup = "On" Else myEnableReferGroup = "Off"
            End Set
        End Property

    End Class
End Namespace
