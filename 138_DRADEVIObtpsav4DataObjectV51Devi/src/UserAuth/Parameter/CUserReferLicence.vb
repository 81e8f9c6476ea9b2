' Bundles a level setting and a group setting into one function-licence record and forwards each
' operation to both parts. New creates both parts, and Copy replaces them with their own deep
' copies. Equals returns False at the first part that differs, checking the level before the
' group. SetDefault resets the level to "Off" and "0", sets the group switch to "Off" and adds
' default groups to its list.
Option Strict On
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth

Namespace UserAuth.Parameter
    '''<summary>機能許諾情報</summary>
    Public Class CUserReferLicence
        '20140924 Add Start
        Private myReferLevelSetting As CUserReferLevelSetting
        ''' <summary>
        ''' New sets both fields, and Copy, Equals and SetDefault dereference them without a check.
        ''' </summary>
        Private myReferGroupSetting As CUserReferGroupSetting

        ''' <summary>機能許諾レベル設定を取得・設定する</summary>
        ''' <value>機能許諾レベル設定</value>
        ''' <remarks></remarks>
        Public Property ReferLevelSetting() As CUserReferLevelSetting
            Get
                Return myReferLevelSetting
            End Get
            Set(ByVal Value As CUserReferLevelSetting)
                myReferLevelSetting = Value
            End Set
        End Property

        ''' <summary>機能許諾グループ設定を取得・設定する</summary>
        ''' <value>機能許諾グループ設定</value>
        ''' <remarks></remarks>
        Public Property ReferGroupSetting() As CUserReferGroupSetting
            Get
                Return myReferGroupSetting
            End Get
            Set(ByVal Value As CUserReferGroupSetting)
                myReferGroupSetting = Value
            End Set
        End Property

        '''<remarks>コンストラクタ</remarks>
        Public Sub New()
            myReferLevelSetting = New CUserReferLevelSetting
            myReferGroupSetting = New CUserReferGroupSetting
        End Sub

        '''<remarks>コピー機能</remarks>
        Public Function Copy() As CUserReferLicence
            Dim objUserRefer As New CUserReferLicence()

            With objUserRefer
                ' The parts built by the constructor are dropped and replaced by copies, so the
                ' clone shares no objects with this record.
                .ReferLevelSetting = ReferLevelSetting.Copy
                .ReferGroupSetting = ReferGroupSetting.Copy
            End With

            Return objUserRefer
        End Function

        '''<summary>オブジェクトの内容比較</summary>
        '''<param name="objInfo">機能許諾情報</param>
        '''<remarks>内容が同一ならTrue、異なればFalse</remarks>
        Public Overloads Function Equals(ByVal objInfo As CUserReferLicence) As Boolean
            With objInfo
                ' The level part is compared first, and a difference there skips the group
                ' comparison.
                If Me.ReferLevelSetting.Equals(.ReferLevelSetting) = False Then Return False
                If Me.ReferGroupSetting.Equals(.ReferGroupSetting) = False Then Return False
            End With
            Return True
        End Function

        ''' <summary>初期値を設定する。</summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Each call delegates to both parts, and the group list grows by 20 entries each time.
            myReferLevelSetting.SetDefault()
            myReferGroupSetting.SetDefault()
        End Sub
        '20140924 Add End
    End Class
End Namespace
