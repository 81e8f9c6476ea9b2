' Describes one viewing-group entry as a group number and an "On"/"Off" enable flag, both kept as
' text for XML serialization under the V23 UserAuth.Parameter namespace. The field initializers
' and SetDefault set the same values, "1" and "Off", so a reset entry compares equal to a newly
' constructed one. Copy and Equals work field by field, and IsEnable is an XmlIgnore Boolean view
' over the enable text.
Option Explicit On
Option Strict On
Imports System
Imports System.Xml

Namespace UserAuth.Parameter
    ''' <summary>
    ''' 認証グループ※
    ''' </summary>
    ''' <remarks>
    ''' UserAuth/Parameter/ReferLicence/LicenceType/ReferGroupSetting/GroupList/ReferLicenceGroup
    ''' </remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.UserAuth.Parameter")> _
    Public Class CUserReferLicenceGroup

        ''' <summary>
        ''' The group number is held as text, and no range or format check is made when it is
        ''' assigned.
        ''' </summary>
        Private myReferGroupNo As String = "1"

        ''' <summary>
        ''' 認証グループ番号※
        ''' </summary>
        ''' <remarks>
        ''' UserAuth/Parameter/ReferLicence/LicenceType/ReferGroupSetting/GroupList/ReferLicenceGroup/ReferGroupNo
        ''' </remarks>
        Public Property ReferGroupNo() As String
            Get
                Return Me.myReferGroupNo
            End Get
            Set(ByVal Value As String)
                Me.myReferGroupNo = Value
            End Set
        End Property

        Private myEnable As String = "Off"

        ''' <summary>
        ''' 有効
        ''' </summary>
        ''' <remarks>
        ''' UserAuth/Parameter/ReferLicence/LicenceType/ReferGroupSetting/GroupList/ReferLicenceGroup/Enable
        ''' </remarks>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        ''' <returns>クラス情報</returns>
        Public Function Copy() As CUserReferLicenceGroup
            Dim retObj As CUserReferLicenceGroup

            ' Starts at "1"/"Off" from the initializers before both fields are overwritten below.
            retObj = New CUserReferLicenceGroup()

            With retObj
                .ReferGroupNo = Me.ReferGroupNo
                .Enable = Me.Enable
            End With


            Copy = retObj
        End Function

        ''' <summary>
        ''' 等価メソッド
        ''' </summary>
        ''' <param name="objInfo">等価比較対象</param>
        ''' <returns>等価比較結果
        ''' True:等価　False:等価出ない
        ''' </returns>
        Public Function Equals(ByVal objInfo As CUserReferLicenceGroup) As Boolean

            With objInfo
                ' Text comparison, so "1" and "01" are unequal; an objInfo of Nothing throws here.
                If Not Me.ReferGroupNo.Equals(.ReferGroupNo) Then
                    Return False
                End If
                ' Case matters, so "on" does not equal "On".
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
            End With

            Return True
        End Function


        ''' <summary>
        ''' Setデフォルト値設定
        ''' </summary>
        Public Sub SetDefault()
            ' Same values as the field initializers. For example, an entry holding "5"/"On"
            ' becomes "1"/"Off" after SetDefault and then equals New CUserReferLicenceGroup().
            myReferGroupNo = "1"
            myEnable = "Off"
        End Sub

        ''' <summary>
        ''' 有効
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only the exact text "Off" yields False; any other text reads as enabled.
                If Me.myEnable = "Off" Then Return False
                'Onの場合はTrueを返す
                Return True
            End Get
            Set(ByVal Value As Boolean)
                ' Writes only the canonical "On" or "Off".
                If Value = True Then
                    myEnable = "On"
                Else
                    myEnable = "Off"
                End If
            End Set
        End Property

    End Class
End Namespace
