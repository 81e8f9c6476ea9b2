' Holds the user custom paper registration: an On/Off switch string, starting as "Off", and a list
' of custom paper data. The Boolean view IsCustomPaperSetting is excluded from XML and reads and
' writes the switch. Equals uses that view, so the paper list only matters when the switch is on.
' Copy duplicates the switch text and takes the list from the list's own Copy.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' 用紙登録
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("CustomPaper")> _
   Public Class CCustomPaper
#Region "メンバー変数定義"

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' ユーザーカスタム用紙
        ''' </summary>
        Private myCustomPaperSetting As String = COMMON_OFF


        ''' <summary>
        ''' ユーザーカスタム用紙データの情報
        ''' </summary>
        Private myCustomPaperDataList As New CCustomPaperDataList

#End Region

#Region "プロパティ"
        ''' <summary>
        ''' ユーザーカスタム用紙
        ''' </summary>
        Public Property CustomPaperSetting() As String
            Get
                Return myCustomPaperSetting

            End Get
            Set(value As String)
                ' No validation; any text is stored, and IsCustomPaperSetting reads anything but
                ' exactly "On" as off.
                myCustomPaperSetting = value
            End Set
        End Property

        ''' <summary>
        ''' ユーザーカスタム用紙データの一覧
        ''' </summary>
        Public Property CustomPaperDataList() As CCustomPaperDataList
            Get

                ' Returns the list object itself, so edits through it change this registration.
                Return myCustomPaperDataList
            End Get
            Set(value As CCustomPaperDataList)
                myCustomPaperDataList = value
            End Set
        End Property

#End Region

#Region "公開メソッド"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' コピーの作成を行います
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCustomPaper
            Dim obj As New CCustomPaper

            With obj
                .CustomPaperSetting = Me.CustomPaperSetting
                ' The list is duplicated through its own Copy instead of being shared by
                ' reference.
                .CustomPaperDataList = Me.CustomPaperDataList.Copy

            End With
            Return obj
            obj = Nothing
        End Function
        ''' <summary>
        ''' 渡されたオブジェクトの値と等しいかどうかを比較します
        ''' </summary>
        ''' <param name="objInfo">対象のオブジェクト</param>
        ''' <returns>True:一致,False:不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCustomPaper) As Boolean
            ' The lists are compared only when this object's switch reads "On". Example: both
            ' switches "Off" with different lists gives True; both "On" with different lists gives
            ' False. objInfo must not be Nothing.
            With objInfo
                ' Raw, case-sensitive text comparison: "" against "Off" returns False here even
                ' though both read as off.
                If Me.CustomPaperSetting.Equals(.CustomPaperSetting) = False Then Return False

                'ユーザーカスタム用紙がONの併せチェックする。
                If Me.IsCustomPaperSetting = True AndAlso Me.CustomPaperDataList.Equals(.CustomPaperDataList) = False Then Return False

            End With
            Return True
        End Function
#End Region
#Region "非公開(参照専用)プロパティ"
        ''' <summary>
        ''' Excluded from XML, so only the CustomPaperSetting text is written and read.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsCustomPaperSetting() As Boolean
            Get

                ' Side effect: a Nothing or empty switch is rewritten to "Off", which changes what
                ' CustomPaperSetting, Equals and serialization see afterwards.
                If String.IsNullOrEmpty(Me.myCustomPaperSetting) = True Then Me.myCustomPaperSetting = COMMON_OFF

                ' Case-sensitive: only exactly "On" gives True; "ON" gives False.
                If Me.myCustomPaperSetting.Equals(COMMON_ON) = True Then
                    Return True
                Else
                    Return False
                End If

            End Get
            Set(value As Boolean)
                ' Always stores one of the two constants, so text set through this setter is
                ' canonical.
                If value = True Then
                    Me.myCustomPaperSetting = COMMON_ON
                Else
                    Me.myCustomPaperSetting = COMMON_OFF
                End If

            End Set
        End Property
#End Region


    End Class
End Namespace
