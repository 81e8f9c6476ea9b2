' Per-user function permission settings: a refer-level flag with its level, and a refer-group
' switch with a list of groups. Each class keeps its switches as "On"/"Off" text so that XML
' serialization writes strings, and exposes an XmlIgnore Boolean view that converts on each get
' and set. CUserReferLicence owns one level setting and one group setting, which owns a typed
' group collection. Copy, Equals and SetDefault cascade down this tree, each parent calling the
' same method on its children, so a new field must be added to all three in its class.
Option Strict On
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth

Namespace UserAuth.Parameter
    '20140924 Mod Start
    ''' <summary>機能許諾レベル</summary>
    <XmlType(TypeName:="ReferLevelSetting")> _
    Public Class CUserReferLevelSetting
        ''' <summary>
        ''' Serialized as text; IsEnableReferLevel is the Boolean view of this same field.
        ''' </summary>
        Private myEnableReferLevel As String
        'Add Start 2008/03/10 for Error: "scanReadWidth : -500"
        ''' <summary>機能許諾レベル</summary>
        Private myReferLevel As String
        'Add End 2008/03/10 

        ''' <summary>機能許諾レベルを設定するか否か</summary>
        ''' <value>設定する(True)/設定しない(False)</value>
        ''' <remarks>機能許諾レベルを設定するか否かの設定を行う</remarks>
        Public Property EnableReferLevel() As String
            Get
                Return myEnableReferLevel
            End Get
            Set(ByVal Value As String)
                myEnableReferLevel = Value
            End Set
        End Property

        'Add Start 2008/03/10 for Error: "scanReadWidth : -500"
        ''' <summary>機能許諾レベル</summary>
        ''' <value>設定するレベル</value>
        ''' <remarks>機能許諾レベルを設定する</remarks>
        Public Property ReferLevel() As String
            Get
                Return myReferLevel
            End Get
            Set(ByVal Value As String)
                myReferLevel = Value
            End Set
        End Property
        'Add End 2008/03/10 

        '''<remarks>コンストラクタ</remarks>
        Public Sub New()
            'Add Start 2008/03/10 for Error: "scanReadWidth : -500"
            myEnableReferLevel = "On"
            ' The constructor enables the level ("On") while SetDefault disables it ("Off"), so a
            ' new instance and a defaulted one differ in this flag.
            myReferLevel = "0"
            'Add End 2008/03/10 
        End Sub

        '''<remarks>コピー機能</remarks>
        Public Function Copy() As CUserReferLevelSetting
            ' Copies field by field; both fields are immutable strings, so the copy shares nothing
            ' that can change under it.
            Dim objUserReferLevel As New CUserReferLevelSetting()

            With objUserReferLevel
                .EnableReferLevel = EnableReferLevel()
                .ReferLevel = ReferLevel()
            End With

            Return objUserReferLevel
        End Function

        '''<summary>オブジェクトの内容比較</summary>
        '''<param name="objInfo">比較対象のオブジェクト</param>
        '''<remarks>内容が同一ならTrue、異なればFalse</remarks>
        Public Overloads Function Equals(ByVal objInfo As CUserReferLevelSetting) As Boolean
            With objInfo
                ' objInfo must not be Nothing and both strings on this instance must be set. The
                ' comparison is ordinal and case-sensitive, so "on" differs from "On" even though
                ' IsEnableReferLevel reads both as enabled.
                If Me.EnableReferLevel.Equals(.EnableReferLevel) = False Then Return False
                If Me.ReferLevel.Equals(.ReferLevel) = False Then Return False
            End With

            Return True
        End Function

        ''' <summary>初期値を設定する。</summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Resets to disabled with level "0", not to the constructor's "On".
            myEnableReferLevel = "Off"
            myReferLevel = "0"
        End Sub

        ''' <summary>機能許諾レベルを設定するか否かを設定する</summary>
        ''' <value>設定する(True)/設定しない(False)</value>
        ''' <remarks>機能許諾レベルを設定するか否かの設定を行う</remarks>
        <XmlIgnore()> _
        Public Property IsEnableReferLevel() As Boolean
            Get
                ' Only the exact text "Off" reads as False; "off", Nothing or any other text reads
                ' as True.
                Select Case myEnableReferLevel
                    Case "Off"
                        Return False
                    Case Else
                        Return True
                End Select
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    ' The setter writes only "On" or "Off", so assigning through this property
                    ' turns a value such as "Yes" into "On".
                    myEnableReferLevel = "On"
                Else
                    myEnableReferLevel = "Off"
                End If
            End Set
        End Property
    End Class

    ''' <summary>機能許諾グループ</summary>
    <Xml.Serialization.XmlType(TypeName:="ReferLicenceGroup")> _
    Public Class CUserReferLicenceGroup
        ''' <summary>
        ''' Group number and switch are both kept as text; the group number is what GetItemByIndex
        ''' in the collection matches on.
        ''' </summary>
        Private myReferGroupNo As String
        Private myEnable As String

        ''' <summary>機能許諾グループ番号を設定する</summary>
        ''' <value>機能許諾グループ番号</value>
        ''' <remarks></remarks>
        Public Property ReferGroupNo() As String
            Get
                Return myReferGroupNo
            End Get
            Set(ByVal Value As String)
                myReferGroupNo = Value
            End Set
        End Property

        ''' <summary>設定を行うか否か</summary>
        ''' <value>設定を行う(True) / 行わない(False)</value>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        '''<remarks>コンストラクタ</remarks>
        Public Sub New()
            ' The constructor and SetDefault set the same values, group "1" and disabled.
            myReferGroupNo = "1"
            myEnable = "Off"
        End Sub

        ''' <summary>設定を行うか否か</summary>
        ''' <value>設定する(True)/設定しない(False)</value>
        ''' <remarks>設定を行うか否かの設定を行う</remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Same rule as IsEnableReferLevel: only exact "Off" is False, and the setter
                ' writes "On" or "Off".
                Select Case myEnable
                    Case "Off"
                        Return False
                    Case Else
                        Return True
                End Select
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myEnable = "On"
                Else
                    myEnable = "Off"
                End If
            End Set
        End Property

        '''<remarks>コピー機能</remarks>
        Public Function Copy() As CUserReferLicenceGroup
            ' Field-by-field copy of two immutable strings.
            Dim objUserReferLevel As New CUserReferLicenceGroup()

            With objUserReferLevel
                .ReferGroupNo = ReferGroupNo()
                .Enable = Enable()
            End With

            Return objUserReferLevel
        End Function

        '''<summary>オブジェクトの内容比較</summary>
        '''<param name="objInfo">比較対象のオブジェクト</param>
        '''<remarks>内容が同一ならTrue、異なればFalse</remarks>
        Public Overloads Function Equals(ByVal objInfo As CUserReferLicenceGroup) As Boolean
            With objInfo
                ' objInfo must not be Nothing and both strings on this instance must be set; the
                ' comparison is case-sensitive.
                If Me.ReferGroupNo.Equals(.ReferGroupNo) = False Then Return False
                If Me.Enable.Equals(.Enable) = False Then Return False
            End With

            Return True
        End Function

        ''' <summary>初期値を設定する。</summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            myReferGroupNo = "1"
            myEnable = "Off"
        End Sub
    End Class

    ''' <summary>機能許諾グループコレクション</summary>
    <XmlType(TypeName:="ReferGroupList")> _
    Public Class CUserReferGroupCollection
        Inherits CollectionBase

#Region " Fields"
        ''' <summary>Readableな機能許諾のリストに、追加可能なデータは最大20</summary>
        Public Const MAX_COUNT As Integer = 20
#End Region

#Region " Constructor / Destructor"
        ''' <summary>Constructor</summary>
        Public Sub New()
            MyBase.New()
        End Sub

#End Region

#Region " Methods"

        ''' <summary>indexにより値を設定する</summary>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As UserAuth.Parameter.CUserReferLicenceGroup
            Get
                ' index must lie in 0 to Count - 1, otherwise the inner list throws
                ' ArgumentOutOfRangeException.
                Return CType(List(index), UserAuth.Parameter.CUserReferLicenceGroup)
            End Get
            Set(ByVal Value As UserAuth.Parameter.CUserReferLicenceGroup)
                List(index) = Value
            End Set
        End Property

        ''' <summary>機能許諾に機能許諾グループを追加する</summary>
        ''' <param name="value">機能許諾グループ</param>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As UserAuth.Parameter.CUserReferLicenceGroup) As Integer
            ' Add does not check MAX_COUNT, so the list can hold more than 20 entries;
            ' CollectionBase rejects Nothing with ArgumentNullException in its default validation.
            Return List.Add(value)
        End Function

        ''' <summary>機能許諾を検索する</summary>
        ''' <param name="value">機能許諾情報 CUserReferLicence</param>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As UserAuth.Parameter.CUserReferLicenceGroup) As Integer
            ' IndexOf, Contains and Remove use Object.Equals, which the typed Equals overload of
            ' the group class does not override, so they match only the same instance and not a
            ' group with equal content.
            Return List.IndexOf(value)
        End Function

        ''' <summary>機能許諾を挿入する</summary>
        ''' <param name="index">挿入位置</param>
        ''' <param name="value">追加するグループ情報</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, _
                ByVal value As UserAuth.Parameter.CUserReferLicenceGroup)
            List.Insert(index, value)
        End Sub

        ''' <summary>機能許諾を削除する</summary>
        ''' <param name="value">機能許諾情報 CUserRefer</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As UserAuth.Parameter.CUserReferLicenceGroup)
            ' CollectionBase throws ArgumentException when the instance is not in the list.
            List.Remove(value)
        End Sub

        ''' <summary>機能許諾を包含するかを取得する</summary>
        ''' <param name="value">機能許諾情報 CUserRefer</param>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As UserAuth.Parameter.CUserReferLicenceGroup) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>自分自身をコピーを行い、自分自身を返す</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserReferGroupCollection
            ' Each element is copied through its own Copy in the same order, so changes to the new
            ' collection's groups do not reach this one.
            Dim objUserReferGroupList As New CUserReferGroupCollection
            Dim loopCount As Integer
            For loopCount = 0 To Me.Count - 1
                objUserReferGroupList.Add(Me.Item(loopCount).Copy)
            Next

            Return objUserReferGroupList
        End Function

        ''' <summary>同等オブジェクトか判定する</summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>比較結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CUserReferGroupCollection) As Boolean
            ' The comparison is order-sensitive: the same groups in another order compare unequal.
            ' Each pair uses the typed content Equals because Item returns the group type.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            For loopIndex As Integer = 0 To Me.Count - 1
                If objInfo.Item(loopIndex).Equals(Me.Item(loopIndex)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function

        ''' <summary>20件の初期値を設定する</summary>
        Public Sub SetDefault()
            ' Appends MAX_COUNT defaulted groups after any existing entries without clearing, so a
            ' second call gives 40. Every group gets ReferGroupNo "1", so all 20 share that number
            ' until a caller sets other values.
            For loopIndex As Integer = 1 To MAX_COUNT
                Dim objUserReferGroup As New UserAuth.Parameter.CUserReferLicenceGroup
                objUserReferGroup.SetDefault()
                Me.Add(objUserReferGroup)
            Next
        End Sub


        ''' <summary>Indexを取得する</summary>
        Public Function GetItemByIndex(ByVal _Index As String) As UserAuth.Parameter.CUserReferLicenceGroup
            ' Linear scan that returns the first group whose number text matches exactly, or
            ' Nothing. "01" does not match "1", and on a freshly defaulted list every entry is
            ' "1", so the first entry is returned.
            For i As Integer = 0 To Me.Count - 1
                If (Me.Item(i).ReferGroupNo = _Index) Then
                    Return Me.Item(i)
                End If
            Next
            Return Nothing
        End Function
#End Region
    End Class

    ''' <summary>機能許諾グループ設定</summary>
    <XmlType(TypeName:="ReferGroupSetting")> _
    Public Class CUserReferGroupSetting
        ''' <summary>
        ''' Switch text for the group feature; IsEnableReferGroup is its Boolean view.
        ''' </summary>
        Private myEnableReferGroup As String
        ''' <summary>
        ''' Owned list; Copy replaces it with a copy and SetDefault fills it in place.
        ''' </summary>
        Private myReferGroupList As CUserReferGroupCollection

        ''' <summary>機能許諾グループの最大数</summary>
        Public Const MAX_COUNT As Integer = 20

        ''' <summary>機能許諾グループ設定を行うか否か</summary>
        ''' <value>設定を行う(On)/設定を行わない(Off)</value>
        ''' <remarks></remarks>
        Public Property EnableReferGroup() As String
            Get
                Return myEnableReferGroup
            End Get
            Set(ByVal Value As String)
                myEnableReferGroup = Value
            End Set
        End Property

        ''' <summary>機能許諾グループリストを設定する</summary>
        ''' <value>設定を行う機能許諾グループのリスト</value>
        ''' <remarks></remarks>
        Public Property ReferGroupList() As CUserReferGroupCollection
            Get
                Return myReferGroupList
            End Get
            Set(ByVal Value As CUserReferGroupCollection)
                myReferGroupList = Value
            End Set
        End Property

        ''' <remarks>コンストラクタ</remarks>
        Public Sub New()
            ' The list starts empty; only SetDefault fills it with the 20 default groups.
            myEnableReferGroup = "Off"
            myReferGroupList = New CUserReferGroupCollection()
        End Sub

        ''' <remarks>コピー機能</remarks>
        Public Function Copy() As CUserReferGroupSetting
            Dim objUserReferGroupSetting As New CUserReferGroupSetting()

            With objUserReferGroupSetting
                .EnableReferGroup = EnableReferGroup()
                ' The list is copied element by element, so the two settings do not share groups.
                .ReferGroupList = ReferGroupList.Copy
            End With

            Return objUserReferGroupSetting
        End Function

        '''<summary>オブジェクトの内容比較</summary>
        '''<param name="objInfo">比較対象のオブジェクト</param>
        '''<remarks>内容が同一ならTrue、異なればFalse</remarks>
        Public Overloads Function Equals(ByVal objInfo As CUserReferGroupSetting) As Boolean
            With objInfo
                ' objInfo must not be Nothing. If its list is Nothing, the collection Equals
                ' returns False; this instance's list must be set.
                If Me.EnableReferGroup.Equals(.EnableReferGroup) = False Then Return False
                If Me.ReferGroupList.Equals(.ReferGroupList) = False Then Return False
            End With

            Return True
        End Function

        ''' <summary>初期値を設定する。</summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            myEnableReferGroup = "Off"
            ' Fills the current list in place: 20 groups on a newly constructed instance, more if
            ' the list already held entries.
            myReferGroupList.SetDefault()
        End Sub

        ''' <summary>機能許諾グループ設定を行うか否かを設定する</summary>
        ''' <value>設定する(True)/設定しない(False)</value>
        ''' <remarks>機能許諾グループ設定を行うか否かの設定を行う</remarks>
        <XmlIgnore()> _
        Public Property IsEnableReferGroup() As Boolean
            Get
                ' Only exact "Off" is False; the setter writes "On" or "Off".
                Select Case myEnableReferGroup
                    Case "Off"
                        Return False
                    Case Else
                        Return True
                End Select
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
    '20140924 Mod End

    '''<summary>機能許諾情報</summary>
    Public Class CUserReferLicence
        '20140924 Add Start
        Private myReferLevelSetting As CUserReferLevelSetting
        ''' <summary>
        ''' Both parts are created by the constructor and replaced by copies in Copy.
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
            ' The level part starts enabled and the group part starts with an empty list; call
            ' SetDefault to get level "Off" and 20 groups.
            myReferLevelSetting = New CUserReferLevelSetting
            myReferGroupSetting = New CUserReferGroupSetting
        End Sub

        '''<remarks>コピー機能</remarks>
        Public Function Copy() As CUserReferLicence
            Dim objUserRefer As New CUserReferLicence()

            With objUserRefer
                ' Each part copies itself, and the group part also copies its list, so the result
                ' shares no mutable state with this object.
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
                ' objInfo and both of its parts must not be Nothing; the result is False as soon
                ' as one part differs.
                If Me.ReferLevelSetting.Equals(.ReferLevelSetting) = False Then Return False
                If Me.ReferGroupSetting.Equals(.ReferGroupSetting) = False Then Return False
            End With
            Return True
        End Function

        ''' <summary>初期値を設定する。</summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Cascades to both parts: the level becomes "Off"/"0" and 20 default groups are
            ' appended to the group list.
            myReferLevelSetting.SetDefault()
            myReferGroupSetting.SetDefault()
        End Sub
        '20140924 Add End
    End Class
End Namespace
