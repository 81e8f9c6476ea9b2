' Combines the level-based and group-based viewing restrictions into one serializable settings
' object. Each operation forwards to both parts in the same order, level first and then group.
' Construction creates each part and Copy duplicates each through its own Copy. Equals stops at
' the first part that differs, and SetDefault resets each part in place.
Namespace UserAuth.Parameter

    ''' <summary>
    ''' [Class] 閲覧ユーザー認証設定
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV31.Device.UserAuth.Parameter")> Public Class CUserReferLicence

        'メンバー変数
        Private myReferLevelSetting As CUserReferLevelSetting
        ''' <summary>
        ''' Both parts are created in the constructor, and Copy, Equals and SetDefault call into
        ''' them with no Nothing check, so the setters expect a non-Nothing value for those calls to
        ''' work.
        ''' </summary>
        Private myReferGroupSetting As CUserReferGroupSetting

        ''' <summary>
        ''' 閲覧ユーザー設定(ユーザーレベル) [ prop ]
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ReferLevelSetting() As CUserReferLevelSetting
            Get
                Return myReferLevelSetting
            End Get
            Set(ByVal Value As CUserReferLevelSetting)
                myReferLevelSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' 閲覧ユーザー設定(ユーザーグループ) [ prop ]
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ReferGroupSetting() As CUserReferGroupSetting
            Get
                Return myReferGroupSetting
            End Get
            Set(ByVal Value As CUserReferGroupSetting)
                myReferGroupSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' インスタンスを初期化する。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            myReferLevelSetting = New CUserReferLevelSetting
            myReferGroupSetting = New CUserReferGroupSetting
        End Sub

        ''' <summary>
        ''' データのコピーを生成する。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserReferLicence
            Dim objNew As New CUserReferLicence
            With objNew
                ' Uses each part's own Copy, so the new object shares no part with this one.
                .ReferLevelSetting = Me.ReferLevelSetting.Copy
                .ReferGroupSetting = Me.ReferGroupSetting.Copy
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' 指定されたインスタンスとの等価性を比較する。
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CUserReferLicence) As Boolean
            Dim objThat As CUserReferLicence = objInfo

            ' Returns False as soon as the level part differs, without looking at the group part;
            ' objInfo must not be Nothing.
            If Me.ReferLevelSetting.Equals(objThat.ReferLevelSetting) = False Then Return False
            If Me.ReferGroupSetting.Equals(objThat.ReferGroupSetting) = False Then Return False

            Return True

        End Function


        ''' <summary>
        ''' 全てのプロパティに規定値をセットする。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Resets the existing parts in place, so references taken earlier from the properties
            ' see the defaults. The level part's SetDefault turns its flag "Off", although a newly
            ' built level part starts "On".
            myReferLevelSetting.SetDefault()
            myReferGroupSetting.SetDefault()

        End Sub

#Region "独自プロパティ(リソース)"

#End Region

    End Class

End Namespace
