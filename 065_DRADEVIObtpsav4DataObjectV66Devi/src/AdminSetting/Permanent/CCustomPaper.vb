' Holds a custom paper switch, stored as the string On or Off, together with a
' CCustomPaperDataList. The constructor starts with Off and a new list. Copy duplicates the switch
' and hands the list to its own Copy. Equals compares the switch first and looks at the list only
' when this instance's switch is On, so the list counts only while the feature is enabled.
' IsCustomPaperSetting is an XmlIgnore Boolean view over the same switch field.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization


Namespace AdminSetting.Permanent
    ''' <summary>カスタムペーパー</summary>
    Public Class CCustomPaper
#Region "Constants"
        ''' <summary>カスタムペーパーのON/OFF選択状態(ON)</summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>カスタムペーパーのON/OFF選択状態(OFF)</summary>
        Public Const COMMON_OFF As String = "Off"
#End Region

#Region "Member"
        ''' <summary>カスタムペーパー</summary>
        Private myCustomPaperSetting As String
        ''' <summary>カスタムペーパー</summary>
        Private myCustomPaperDataList As CCustomPaperDataList
#End Region

#Region "Property"
        ''' <summary>カスタムペーパー</summary>
        Public Property CustomPaperSetting() As String
            Get
                Return myCustomPaperSetting
            End Get
            Set(ByVal value As String)
                myCustomPaperSetting = value
            End Set
        End Property

        ''' <summary>カスタムペーパーデータリスト</summary>
        Public Property CustomPaperDataList() As CCustomPaperDataList
            Get
                Return myCustomPaperDataList
            End Get
            Set(ByVal value As CCustomPaperDataList)
                myCustomPaperDataList = value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            ' Off plus a new list keeps both members non-null, which Copy and Equals need because
            ' they call methods on them.
            MyClass.CustomPaperSetting = COMMON_OFF
            MyClass.CustomPaperDataList = New CCustomPaperDataList
        End Sub

        ''' <summary>コピー作成処理</summary>
        ''' <returns>CCustomPaper</returns>
        Public Function Copy() As CCustomPaper
            Dim result As New CCustomPaper
            With result
                .CustomPaperSetting = MyClass.CustomPaperSetting
                ' Delegates to CCustomPaperDataList.Copy rather than assigning the same list
                ' object to the result.
                .CustomPaperDataList = MyClass.CustomPaperDataList.Copy
            End With
            Return result
        End Function

        ''' <summary>比較処理</summary>
        ''' <param name="objInfo">比較対象クラス</param>
        ''' <returns>True:一致、False:不一致</returns>
        Public Overloads Function Equals(ByVal objInfo As CCustomPaper) As Boolean
            With objInfo
                ' Exact text comparison. objInfo must not be Nothing, and a Nothing switch on this
                ' side throws NullReferenceException.
                If MyClass.CustomPaperSetting.Equals(.CustomPaperSetting) = False Then
                    Return False
                End If
                ' Lists are compared only when the switch is On; for example, two instances that
                ' are both Off but hold different lists are equal. If both switches are empty
                ' text, the earlier check passes and this getter then rewrites this side to Off.
                If MyClass.IsCustomPaperSetting = True Then
                    If MyClass.CustomPaperDataList.Equals(.CustomPaperDataList) = False Then
                        Return False
                    End If
                End If
            End With
            Return True
        End Function
#End Region

#Region "XMLSPECIALPROPERTY"
        ''' <summary>
        ''' Excluded from XML so the switch is serialized only through CustomPaperSetting.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsCustomPaperSetting() As Boolean
            Get
                ' Nothing or empty is stored back as Off, so reading this property can change the
                ' field.
                If String.IsNullOrEmpty(myCustomPaperSetting) = True Then
                    myCustomPaperSetting = COMMON_OFF
                End If

                ' Case-sensitive, unlike the fax display flags: only On gives True, while ON or on
                ' give False.
                If myCustomPaperSetting.Equals(COMMON_ON) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Stores exactly On or Off.
                If value = True Then
                    myCustomPaperSetting = COMMON_ON
                Else
                    myCustomPaperSetting = COMMON_OFF
                End If
            End Set
        End Property
#End Region

    End Class
End Namespace
