' Holds the custom paper feature as an "On"/"Off" string plus the list of custom paper
' definitions; a new instance starts as "Off" with a newly constructed list. Copy duplicates the
' flag and copies the list through its own Copy. Equals compares the list only while the feature
' is on, so disabled settings with different lists still count as equal. The XML-ignored
' IsCustomPaperSetting exposes the flag as a Boolean.
Namespace AdminSetting.Permanent
    Public Class CCustomPaper
        ''' <summary>Enable</summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>Disable</summary>
        Public Const COMMON_OFF As String = "Off"

        ' ======================================================================================
        ' プロパティ定義
        ' ======================================================================================
        ''' <summary>
        ''' "on" or "off"
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CustomPaperSetting() As String
        ''' <summary>
        ''' This property has no initializer, so the constructor is what sets it. Copy and Equals
        ''' call members on it and need it to be non-Nothing.
        ''' </summary>
        Public Property CustomPaperDataList() As CCustomPaperDataList

        ' ======================================================================================
        '　コンストラクタ
        ' ======================================================================================
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            Me.CustomPaperSetting = COMMON_OFF
            Me.CustomPaperDataList = New CCustomPaperDataList
        End Sub

        ' ======================================================================================
        '　メソッド
        ' ======================================================================================

        ''' <summary>
        ''' コピー作成
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCustomPaper
            ' オブジェクト作成
            Dim cls As New CCustomPaper

            ' コピー
            cls.CustomPaperSetting = Me.CustomPaperSetting
            cls.CustomPaperDataList = Me.CustomPaperDataList.Copy

            Return cls
        End Function

        ''' <summary>
        ''' 内容比較
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>同じか：True／異なる：False</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCustomPaper) As Boolean
            Dim ret As Boolean
            Dim _obj As CCustomPaper
            _obj = objInfo

            ' Flags are compared first, ordinal and case-sensitive. If they match, the lists are
            ' compared only when this instance reads as on: two "Off" instances with different
            ' lists return True. Reading IsCustomPaperSetting here can also rewrite an empty flag,
            ' so two instances both holding "" return True, and this one then holds "Off".
            If (Me.CustomPaperSetting.Equals(_obj.CustomPaperSetting) = False) Then
                ret = False
            ElseIf Me.IsCustomPaperSetting _
             AndAlso (Me.CustomPaperDataList.Equals(_obj.CustomPaperDataList) = False) Then
                ret = False
            Else
                _obj = Nothing
                ret = True
            End If

            Return ret
        End Function

        ' "Custom Paper Setting"はEnabledをチェックして表示 ex) <chkCustomPaper />
        <Xml.Serialization.XmlIgnore()>
        Public Property IsCustomPaperSetting() As Boolean
            Get
                ' A Nothing or empty flag is written back as "Off" before the test, so reading the
                ' property can change the stored string.
                If String.IsNullOrEmpty(Me.CustomPaperSetting) Then Me.CustomPaperSetting = COMMON_OFF
                ' The match is exact and case-sensitive; "on" reads as False and is left
                ' unchanged.
                If Me.CustomPaperSetting.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Only "On" or "Off" is ever written here.
                If value Then
                    Me.CustomPaperSetting = COMMON_ON
                Else
                    Me.CustomPaperSetting = COMMON_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
