Option Strict Off
Option Explicit On

Namespace Wizard.user.editor
Partial Public Class FUserEdit

#Region "プロパティ (呼び出し元が設定)"

    Public WriteOnly Property AppOption() As v2.Plugin.InterfaceDefine.AppOption.CAppOption
        Set(ByVal value As v2.Plugin.InterfaceDefine.AppOption.CAppOption)
            m_AppOption = value
        End Set
    End Property

    Public WriteOnly Property DigitsStatus() As common.CUtil.e_DigitsStatus
        Set(ByVal value As common.CUtil.e_DigitsStatus)
            m_DigitsStatus = value
        End Set
    End Property

    Public WriteOnly Property FuctionLimitStyle() As common.CUtil.FunctinLimitTypeEnum
        Set(ByVal value As common.CUtil.FunctinLimitTypeEnum)
            m_FuctionLimitStyle = value
        End Set
    End Property

    ''' <summary>Whether the users edited are new ones (append).</summary>
    Public WriteOnly Property IsNew() As Boolean
        Set(ByVal value As Boolean)
            m_IsNew = value
        End Set
    End Property

    Public Property IsOpenAPIV3() As Boolean
        Get
            Return myIsOpenAPIV3
        End Get
        Set(ByVal value As Boolean)
            myIsOpenAPIV3 = value
        End Set
    End Property

    Public Property IsOpenAPIV4andCitrine() As Boolean
        Get
            Return myIsOpenAPIV4andCitrine
        End Get
        Set(ByVal value As Boolean)
            myIsOpenAPIV4andCitrine = value
        End Set
    End Property

    Public Property IsOpenAPIV5() As Boolean
        Get
            Return myIsOpenAPIV5
        End Get
        Set(ByVal value As Boolean)
            myIsOpenAPIV5 = value
        End Set
    End Property

#End Region

#Region "入力長・ICカード一覧"

    ''' <summary>
    ''' The user name and password lengths of the OpenAPI generation the editor was opened for.
    ''' </summary>
    Private Sub SetMaxLength()
        If myIsOpenAPIV5 Then
            txtUserName.MaxLength = UserMaxLengthV5
            txtPassword.MaxLength = PassMaxLengthV5
        ElseIf myIsOpenAPIV4andCitrine Then
            txtUserName.MaxLength = UserMaxLengthV4
            txtPassword.MaxLength = PassMaxLengthV4
        Else
            txtUserName.MaxLength = UserMaxLengthV3
            txtPassword.MaxLength = PassMaxLengthV3
        End If
    End Sub

    ''' <summary>
    ''' The lengths every target device takes: the V5 lengths only where all devices are V5, the V4
    ''' lengths where all are V5 or V4 Citrine, else the V3 lengths.
    ''' </summary>
    Private Sub setMaxLenghtForDevices()
        Dim allV5 As Boolean = True
        Dim allV4 As Boolean = True
        For Each dev As v3.DataObjectV30B.CDevice In m_TargetDeviceList
            allV5 = allV5 AndAlso dev.IsOpenAPIVer5
            allV4 = allV4 AndAlso (dev.IsOpenAPIVer5 OrElse dev.IsOpenAPIVer4AndCitrine)
        Next
        txtUserName.MaxLength = Math.Min(txtUserName.MaxLength, If(allV5, UserMaxLengthV5, If(allV4, UserMaxLengthV4, UserMaxLengthV3)))
        txtPassword.MaxLength = Math.Min(txtPassword.MaxLength, If(allV5, PassMaxLengthV5, If(allV4, PassMaxLengthV4, PassMaxLengthV3)))
    End Sub

    ''' <summary>
    ''' The IC card list's columns (card type, registration state, card ID), then its rows.
    ''' </summary>
    Private Sub InitICCardSettingList()
        With lstICCardSetting
            .View = View.Details
            .FullRowSelect = True
            .MultiSelect = False
            .HideSelection = False
            .Columns.Clear()
            .Columns.Add(Resource.CResourceUtility.getResource("ColumnsItem_CardType"), 150)
            .Columns.Add(Resource.CResourceUtility.getResource("ColumnsItem_Registered"), 100)
            .Columns.Add(Resource.CResourceUtility.getResource("ColumnsItem_CardId"), 150)
        End With
        UpdateICCardSettingList()
    End Sub

#End Region

End Class
End Namespace
