' Keeps a custom paper switch as the text "On" or "Off" alongside a custom paper data list, and
' offers the switch as a Boolean through IsCustomPaperSetting. XmlIgnore keeps that Boolean out of
' XML, so only the text and the list are serialized. Equals compares the switch text first and
' looks at the list only when the switch reads On.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
Public Class CCustomPaper

#Region "Const"

    Public Const COMMON_ON As String = "On"
    Public Const COMMON_OFF As String = "Off"

#End Region


#Region "Member Variable"

    ''' <summary>
    ''' Starts at Off, so a new instance, including the one Copy starts from, reports
    ''' IsCustomPaperSetting as False.
    ''' </summary>
    Private myCustomPaperSetting As String = COMMON_OFF
    Private myCustomPaperDataList As New Permanent.CCustomPaperDataList

#End Region


#Region "Public Properties"

    Public Property CustomPaperSetting() As String
        Get
            Return myCustomPaperSetting
        End Get
        Set(ByVal Value As String)
            myCustomPaperSetting = Value
        End Set
    End Property
    Public Property CustomPaperDataList() As CCustomPaperDataList
        Get
            Return myCustomPaperDataList
        End Get
        Set(ByVal Value As CCustomPaperDataList)
            myCustomPaperDataList = Value
        End Set
    End Property

    <XmlIgnore()> _
    Public Property IsCustomPaperSetting() As Boolean
        Get
            ' A Nothing or empty value is written back as Off, so reading the flag can change what
            ' CustomPaperSetting returns afterwards.
            If String.IsNullOrEmpty(myCustomPaperSetting) Then
                myCustomPaperSetting = COMMON_OFF
            End If
            ' This is an ordinal, case-sensitive match: "On" gives True, while "on" or "ON" give
            ' False.
            If myCustomPaperSetting.Equals(COMMON_ON) Then
                Return True
            End If
            Return False
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                myCustomPaperSetting = COMMON_ON
            Else
                myCustomPaperSetting = COMMON_OFF
            End If
        End Set
    End Property

#End Region


#Region "Pubic Function"

    '------------------------------------------------------------------------------------------------
    'メソッド名     : Copy()
    '機能/目的      : オブジェクトの複製を作成する。
    '               : 
    '引数　　　　　 : なし
    '               : 
    '戻り値         : CCustomPaper クローン
    '------------------------------------------------------------------------------------------------
    Public Function Copy() As CCustomPaper
        Dim _NewObj As CCustomPaper = New CCustomPaper()
        _NewObj.CustomPaperSetting = Me.CustomPaperSetting
        _NewObj.CustomPaperDataList = Me.CustomPaperDataList.Copy()
        Return _NewObj
    End Function


    '------------------------------------------------------------------------------------------------
    'メソッド名     : Equals(CCustomPaper)
    '機能/目的      : 値の比較
    '               : 
    '引数　　　　　 : CCustomPaper 比較対象
    '               : 
    '戻り値         : True  等しい
    '                 false 等しくない
    '------------------------------------------------------------------------------------------------
    Public Overloads Function Equals(ByVal objInfo As CCustomPaper) As Boolean
        Dim _objInfo As CCustomPaper = objInfo

        If Not Me.CustomPaperSetting.Equals(_objInfo.CustomPaperSetting) Then Return False
        ' Example: two sides that both hold "Off" but have different data lists return True, and
        ' two sides that both hold "On" with different lists return False. Me.CustomPaperSetting
        ' must not be Nothing for the line above, and an empty value on Me turns into Off here.
        If Me.IsCustomPaperSetting = True AndAlso Not Me.CustomPaperDataList.Equals(_objInfo.CustomPaperDataList) Then Return False

        _objInfo = Nothing
        Return True
    End Function

#End Region

End Class
End Namespace
