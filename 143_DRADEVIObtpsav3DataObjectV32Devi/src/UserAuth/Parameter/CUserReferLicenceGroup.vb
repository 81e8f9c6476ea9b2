' Describes one refer group as a group number and an On/Off flag, both kept as text, with
' value-style Copy and Equals. The constructor and SetDefault give the same state: number "1" and
' flag "Off". IsEnable is a Boolean view of the flag and is kept out of XML serialization.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>
    ''' ¶¬Œ §ŒÀƒOƒ‹[ƒv
    ''' </summary>
    ''' <remarks>
    ''' v3.2‚ª‘ÎŒž
    ''' </remarks>
    <XmlType([Namespace]:="DataObjectV32.Device.UserAuth.Parameter")> _
    Public Class CUserReferLicenceGroup

        Dim myReferGroupNo As String
        Public Property ReferGroupNo() As String
            Get
                Return Me.myReferGroupNo
            End Get
            Set(ByVal Value As String)
                Me.myReferGroupNo = Value
            End Set
        End Property

        Dim myEnable As String
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' ƒRƒ“ƒXƒgƒ‰ƒNƒ^
        ''' </summary>
        Public Sub New()
            Me.myReferGroupNo = "1"
            Me.myEnable = "Off"
        End Sub

        ''' <summary>
        ''' ‘ã“ü
        ''' </summary>
        Public Function Copy() As CUserReferLicenceGroup

            Dim objInfo As CUserReferLicenceGroup
            objInfo = New CUserReferLicenceGroup()
            With objInfo
                ' Copying the string references is enough for an independent copy, because strings
                ' cannot change in place.
                .ReferGroupNo = Me.ReferGroupNo
                .Enable = Me.Enable
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' ‘ÎÛƒIƒuƒWƒFƒNƒg‚Æ“ñ“I”äŠr
        ''' </summary>
        ''' <param name="objInfo">”äŠr‘ÎÛ</param>
        ''' <returns>“¯“™’l(True=“¯“™)</returns>
        Public Overloads Function Equals(ByVal objInfo As CUserReferLicenceGroup) As Boolean

            With objInfo
                ' ReferGroupNo is compared first, and it is the same text that the group
                ' collection's GetItemByIndex searches on. The comparison is exact text, so "1"
                ' and "01" count as different.
                If Me.ReferGroupNo.Equals(.ReferGroupNo) = False Then
                    Return False
                End If
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' ‚·‚×‚Ä‚Ì’l‚ðÄ‚«•œ‚¦
        ''' </summary>
        Public Sub SetDefault()
            Me.myReferGroupNo = "1"
            Me.myEnable = "Off"
        End Sub

        ''' <summary>
        ''' XMLSerializer—p
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only the exact text "Off" reads as False, so a flag of "off" or "" reads as
                ' True.
                If myEnable = "Off" Then Return False Else Return True
            End Get
            Set(ByVal value As Boolean)
                ' Normalizes the flag to exactly "On" or "Off".
                If value Then myEnable = "On" Else myEnable = "Off"
            End Set
        End Property

    End Class
End Namespace
