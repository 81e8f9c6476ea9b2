' Keeps the custom paper switch as an "On"/"Off" string alongside a list of paper definitions. A
' Boolean property marked XmlIgnore reads and writes that string, so only the string form is
' serialized. Equals checks the string first and looks at the list only when the switch is exactly
' "On". Copy carries both over.
Option Strict On

Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    Public Class CCustomPaper
#Region "共通の定数"
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
#End Region

#Region "メンバー"
        Private myCustomPaperSetting As String
        Private myCustomPaperDataList As CCustomPaperDataList
#End Region

#Region "プロパティ"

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

#End Region

#Region "コンストラクタ"

        Public Sub New()
            ' Defaults: switched off with an empty list, so no member starts as Nothing.
            Me.myCustomPaperSetting = COMMON_OFF
            Me.myCustomPaperDataList = New CCustomPaperDataList
        End Sub

#End Region

#Region "メソッド"

        Public Function Copy() As CCustomPaper

            Dim ret As New CCustomPaper

            With ret
                .CustomPaperSetting = CustomPaperSetting
                ' Uses the list's own Copy instead of handing over this instance's list reference.
                .CustomPaperDataList = CustomPaperDataList.Copy()

                Return ret
            End With
        End Function

        Public Overloads Function Equals(ByVal objInfo As CCustomPaper) As Boolean

            Dim target As CCustomPaper = objInfo
            ' Case-sensitive ordinal comparison. Both the setting text here and the objInfo
            ' argument must be non-null.
            If Not (Me.CustomPaperSetting.Equals(target.CustomPaperSetting)) Then
                Return False
            End If

            ' For example, two "Off" instances, one with an empty list and one holding entries,
            ' still yield True because the lists are skipped.
            If (Me.IsCustomPaperSetting) Then
                If Not (Me.CustomPaperDataList.Equals(target.CustomPaperDataList)) Then
                    Return False
                End If
            End If

            Return True

        End Function

#End Region

#Region "補助プロパティ"

        <XmlIgnore()> _
        Public Property IsCustomPaperSetting() As Boolean
            Get
                ' Side effect of reading: null or empty text is replaced by "Off" in the field
                ' itself.
                If String.IsNullOrEmpty(Me.myCustomPaperSetting) Then
                    Me.myCustomPaperSetting = COMMON_OFF
                End If
                ' Only the exact text "On" gives True; "ON" gives False.
                If Me.myCustomPaperSetting.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get

            Set(ByVal value As Boolean)
                If value Then
                    Me.myCustomPaperSetting = COMMON_ON
                Else
                    Me.myCustomPaperSetting = COMMON_OFF
                End If
            End Set
        End Property

#End Region

#Region "汎用関数"
#End Region
    End Class
End Namespace
