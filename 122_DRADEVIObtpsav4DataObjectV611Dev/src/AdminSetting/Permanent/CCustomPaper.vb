' Keeps the user-defined paper switch as an On/Off string together with a list of custom paper
' data. The constructor fills both fields, and IsCustomPaperSetting offers a Boolean view that
' XmlSerializer ignores. Equals compares the data list only while this instance's switch is On.
Namespace AdminSetting.Permanent

    Public Class CCustomPaper

#Region " フィールド "
        ''' <summary>
        ''' Unlike most sibling classes, these fields get their defaults in the constructor rather
        ''' than in initializers.
        ''' </summary>
        Private myCustomPaperSetting As String
        Private myCustomPaperDataList As CCustomPaperDataList

        Public Const COMMON_ON = "On"
        Public Const COMMON_OFF = "Off"
#End Region


#Region " プロパティ "
        'ユーザー定義サイズ用紙データ
        Public Property CustomPaperSetting() As String
            Get
                Return Me.myCustomPaperSetting
            End Get
            Set(ByVal Value As String)
                Me.myCustomPaperSetting = Value
            End Set
        End Property

        Public Property CustomPaperDataList() As CCustomPaperDataList
            Get
                Return Me.myCustomPaperDataList
            End Get
            Set(ByVal Value As CCustomPaperDataList)
                Me.myCustomPaperDataList = Value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsCustomPaperSetting() As Boolean
            Get
                ' Reading normalizes Nothing or empty to Off in the field itself; the match
                ' against On is exact and case-sensitive.
                If String.IsNullOrEmpty(myCustomPaperSetting) Then myCustomPaperSetting = CCustomPaper.COMMON_OFF
                If myCustomPaperSetting.Equals(CCustomPaper.COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myCustomPaperSetting = CCustomPaper.COMMON_ON
                Else
                    myCustomPaperSetting = CCustomPaper.COMMON_OFF
                End If
            End Set
        End Property

#End Region

#Region " コンストラクタ "
        '機能：インスタンス作成時の初期処理
        '引数：なし
        '戻値：なし	
        '作成：2007/xx/xx
        '更新：2007/xx/xx
        Public Sub New()
            MyBase.New()

            ' A new instance starts with the switch Off and a new list object, so Copy and Equals
            ' meet Nothing only if a setter assigns it.
            Me.myCustomPaperSetting = CCustomPaper.COMMON_OFF
            Me.myCustomPaperDataList = New CCustomPaperDataList()
        End Sub
#End Region


#Region " コピー "
        Public Function Copy() As CCustomPaper
            Dim tmp As New CCustomPaper

            With tmp
                .CustomPaperSetting = Me.CustomPaperSetting
                ' The list goes through its own Copy, while the immutable setting string is
                ' shared.
                .CustomPaperDataList = Me.CustomPaperDataList.Copy()
            End With

            Copy = tmp
            tmp = Nothing
        End Function
#End Region

#Region " 同じ内容かを返す "
        Public Overloads Function Equals(ByVal objInfo As CCustomPaper) As Boolean

            With objInfo
                ' The string test runs first and is case-sensitive, so On and on already differ
                ' here.
                If Me.CustomPaperSetting.Equals(.CustomPaperSetting) = False Then Return False

                ' With the switch Off the lists are not compared: two instances that are both Off
                ' but hold different lists are equal, while two that are both On with different
                ' lists are not.
                If Me.IsCustomPaperSetting = True Then
                    If Me.CustomPaperDataList.Equals(.CustomPaperDataList) = False Then Return False
                End If
            End With

            Return True

        End Function

#End Region


    End Class
End Namespace
