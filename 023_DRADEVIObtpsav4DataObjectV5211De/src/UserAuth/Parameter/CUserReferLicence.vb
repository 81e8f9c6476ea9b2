' Groups a user's reference-level setting and group setting into one object. The constructor
' creates both parts. Copy, Equals and SetDefault each pass the call to the two parts in turn, so
' Copy gives a deep copy and SetDefault appends twenty default groups to the list.
Namespace UserAuth.Parameter

#Region "ユーザー毎の参照設定情報"

    Public Class CUserReferLicence

        Private myReferLevelSetting As CUserReferLevelSetting
        Private myReferGroupSetting As CUserReferGroupSetting

#Region "Property"

        ' 参照レベルを参照する制限がある
        Public Property ReferLevelSetting() As CUserReferLevelSetting
            Get
                Return myReferLevelSetting
            End Get
            Set(ByVal Value As CUserReferLevelSetting)
                myReferLevelSetting = Value
            End Set
        End Property

        ' 所属グループを参照する制限がある
        Public Property ReferGroupSetting() As CUserReferGroupSetting
            Get
                Return myReferGroupSetting
            End Get
            Set(ByVal Value As CUserReferGroupSetting)
                myReferGroupSetting = Value
            End Set
        End Property

#End Region

#Region "コンストラクタ"
        Public Sub New()

            ' Both parts are created here, so the delegating methods never meet Nothing unless a
            ' caller assigns Nothing through the properties.
            myReferLevelSetting = New CUserReferLevelSetting()
            myReferGroupSetting = New CUserReferGroupSetting
        End Sub

#End Region


#Region "Copy"
        Public Function Copy() As CUserReferLicence
            Dim objInfo As New CUserReferLicence
            With objInfo
                .ReferLevelSetting = Me.ReferLevelSetting.Copy
                .ReferGroupSetting = Me.ReferGroupSetting.Copy
            End With
            Return objInfo
        End Function

#End Region

#Region "Equals"
        ' objInfo と中身が等しければ True を返す
        Public Function Equals(ByVal objInfo As CUserReferLicence) As Boolean
            With objInfo
                ' objInfo must not be Nothing. The level setting is compared first, and a mismatch
                ' there skips the group comparison.
                If Not Me.ReferLevelSetting.Equals(.ReferLevelSetting) Then Return False
                If Not Me.ReferGroupSetting.Equals(.ReferGroupSetting) Then Return False
            End With
            Return True
        End Function

#End Region

#Region "Default"
        Public Sub SetDefault()
            myReferLevelSetting.SetDefault()
            myReferGroupSetting.SetDefault()
        End Sub

#End Region

    End Class
#End Region

End Namespace
