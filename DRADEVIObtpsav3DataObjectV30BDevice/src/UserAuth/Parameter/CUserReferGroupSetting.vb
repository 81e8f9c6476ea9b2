' Pairs a login restriction flag for viewing groups, kept as "On"/"Off" text, with a
' CUserReferGroupCollection of the groups that may be viewed. The constructor gives an "Off" flag
' and an empty collection, and SetDefault then fills that collection through the collection's own
' SetDefault. Copy and Equals hand the list part to the collection's Copy and Equals, so copies
' share no group objects and equality is checked position by position.
Namespace UserAuth.Parameter

    ''' <summary>
    ''' [Class] 閲覧ユーザーグループ設定
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> Public Class CUserReferGroupSetting

        Public Const MAX_COUNT As Integer = 20


        Private myEnableReferGroup As String
        Private myReferGroupList As CUserReferGroupCollection


        ''' <summary>
        ''' 閲覧グループログイン制限 [ prop ]
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EnableReferGroup() As String
            Get
                Return myEnableReferGroup
            End Get
            Set(ByVal Value As String)
                myEnableReferGroup = Value
            End Set
        End Property

        ''' <summary>
        ''' 閲覧できるグループ(#1～#20) [ prop ]
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ReferGroupList() As CUserReferGroupCollection
            Get
                Return myReferGroupList
            End Get
            Set(ByVal Value As CUserReferGroupCollection)
                myReferGroupList = Value
            End Set
        End Property

        ''' <summary>
        ''' インスタンスを初期化する。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            myEnableReferGroup = "Off"
            ' The list starts empty, not with MAX_COUNT entries. SetDefault is what fills it.
            myReferGroupList = New CUserReferGroupCollection
        End Sub

        ''' <summary>
        ''' データのコピーを生成する。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserReferGroupSetting
            Dim objNew As New CUserReferGroupSetting
            With objNew
                .EnableReferGroup = Me.EnableReferGroup
                ' The collection's Copy duplicates every group, so the new setting holds none of
                ' this setting's group objects.
                .ReferGroupList = Me.ReferGroupList.Copy

            End With
            Return objNew
        End Function

        ''' <summary>
        ''' 指定されたインスタンスとの等価性を比較する。
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CUserReferGroupSetting) As Boolean
            Dim objThat As CUserReferGroupSetting = objInfo

            ' This comparison is case-sensitive, so "on" and "On" differ here even though
            ' IsEnableReferGroup reads both as True.
            If Me.EnableReferGroup.Equals(objThat.EnableReferGroup) = False Then Return False
            ' The collection's Equals returns False for a Nothing argument, so the settings
            ' compare unequal when the other side's list is Nothing.
            If Me.ReferGroupList.Equals(objThat.ReferGroupList) = False Then Return False

            Return True

        End Function


        ''' <summary>
        ''' 全てのプロパティに規定値をセットする。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            myEnableReferGroup = "Off"
            ' Adds to the current list instead of replacing it, so on a freshly constructed
            ' instance this yields exactly MAX_COUNT groups.
            myReferGroupList.SetDefault()
        End Sub


        ''' <summary>
        ''' 閲覧グループログイン制限 [ prop ]
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableReferGroup() As Boolean
            Get
                ' Only the exact text "Off" means disabled. Any other value, including "" or
                ' "off", reads as enabled.
                If myEnableReferGroup = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myEnableReferGroup = "On"
                Else
                    myEnableReferGroup = "Off"
                End If
            End Set
        End Property

    End Class

End Namespace
