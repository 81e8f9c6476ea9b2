' Bundles the refer-level settings and the refer-group settings into one object and passes each
' operation down to both parts. The constructor builds both parts. Copy, Equals and SetDefault
' call the matching method on the level part first and then on the group part, so the whole tree
' below is copied, compared or reset in one call.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>
    ''' ¶¬Œ §ŒÀˆÊŒø”Ý’è
    ''' </summary>
    ''' <remarks>
    ''' v3.2‚ª‘ÎŒž
    ''' </remarks>
    <XmlType([Namespace]:="DataObjectV32.Device.UserAuth.Parameter")> _
    Public Class CUserReferLicence


        ''' <summary>
        ''' ¶¬Œ §ŒÀˆÊŒø”ÝÚ×
        ''' </summary>
        Dim myReferLevelSetting As CUserReferLevelSetting
        ''' <summary>
        ''' ¶¬Œ §ŒÀˆÊŒø”ÝÚ×
        ''' </summary>
        Public Property ReferLevelSetting() As CUserReferLevelSetting
            Get
                Return myReferLevelSetting
            End Get
            Set(ByVal Value As CUserReferLevelSetting)
                myReferLevelSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' ¶¬Œ §ŒÀƒOƒ‹[ƒvŒø”ÝÚ×
        ''' </summary>
        Dim myReferGroupSetting As CUserReferGroupSetting
        ''' <summary>
        ''' ¶¬Œ §ŒÀƒOƒ‹[ƒvŒø”ÝÚ×
        ''' </summary>
        Public Property ReferGroupSetting() As CUserReferGroupSetting
            Get
                Return myReferGroupSetting
            End Get
            Set(ByVal Value As CUserReferGroupSetting)
                myReferGroupSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' ƒRƒ“ƒXƒgƒ‰ƒNƒ^
        ''' </summary>
        Public Sub New()
            ' Both parts are created here so that Copy, Equals and SetDefault can call into them
            ' without checking for Nothing.
            myReferLevelSetting = New CUserReferLevelSetting
            myReferGroupSetting = New CUserReferGroupSetting
        End Sub

        ''' <summary>
        ''' ‘ã“ü
        ''' </summary>
        ''' <returns>CUserReferLicence</returns>
        Public Function Copy() As CUserReferLicence
            Dim objInfo As CUserReferLicence
            objInfo = New CUserReferLicence
            With objInfo
                ' Each part's Copy builds new objects down to the group entries, so the result
                ' shares no setting objects with this instance.
                .ReferLevelSetting = Me.ReferLevelSetting.Copy
                .ReferGroupSetting = Me.ReferGroupSetting.Copy
            End With
            Return objInfo
        End Function


        ''' <summary>
        ''' ‘ÎÛƒIƒuƒWƒFƒNƒg‚Æ“ñ“I”äŠr
        ''' </summary>
        ''' <param name="objInfo">”äŠr‘ÎÛ</param>
        ''' <returns>“¯“™’l(True=“¯“™)</returns>
        Public Overloads Function Equals(ByVal objInfo As CUserReferLicence) As Boolean
            With objInfo
                ' Stops at the first part that differs, with the level part compared before the
                ' groups. The argument must not be Nothing.
                If Me.ReferLevelSetting.Equals(.ReferLevelSetting) = False Then
                    Return False
                End If
                If Me.ReferGroupSetting.Equals(.ReferGroupSetting) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' ‚·‚×‚Ä‚Ì’l‚ðÄ‚«•œ‚¦
        ''' </summary>
        Public Sub SetDefault()
            With Me
                ' Afterwards the level switch reads "Off" with level "0", and the group switch
                ' reads "Off" with 20 default groups in its existing list.
                .myReferLevelSetting.SetDefault()
                .myReferGroupSetting.SetDefault()
            End With
        End Sub

    End Class
End Namespace
