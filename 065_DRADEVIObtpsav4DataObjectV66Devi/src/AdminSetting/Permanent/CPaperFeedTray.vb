'****************************************
' Name: CPaperFeedTray
'
'****************************************
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
	''' <summary>
	''' Serializable lets formatter-based serialization carry the tray list field.
	''' </summary>
	<Serializable()> _
	Public Class CPaperFeedTray
        ''' <summary>
        ''' Created empty at construction so Copy and Equals can call into it. Assigning Nothing
        ''' through TraySettingList makes both throw NullReferenceException.
        ''' </summary>
        Private myTraySettingList As New Parameter.CTraySettingCollection


        Public Property TraySettingList() As AdminSetting.Permanent.Parameter.CTraySettingCollection
            Get
                Return myTraySettingList
            End Get
            Set(ByVal Value As AdminSetting.Permanent.Parameter.CTraySettingCollection)
                myTraySettingList = Value
            End Set
        End Property

        '******************************************************************************
        '機能　：インスタンス生成
        '書式　：
        '引数　：なし
        '戻り値：なし
        '機能説明　：各メンバ変数を初期化する
        '******************************************************************************
        Public Sub New()
        End Sub


        '************************************************************************************
        '機能　：オブジェクトのコピーを返す
        '書式　：Public Function Copy() As CPaperFeedTray
        '引数　：なし
        '戻り値：コピーしたインスタンス
        '機能説明　：オブジェクトのディープコピーを行う
        '************************************************************************************
        Public Function Copy() As CPaperFeedTray
            Dim objNewInstance As New CPaperFeedTray

            With objNewInstance
                ' Gets the result of the collection's own Copy instead of the same reference.
                .TraySettingList = Me.TraySettingList.Copy
            End With

            Return objNewInstance
        End Function

        '***********************************************************************************
        '機能　：同値性の判断（個別）
        '書式　：Public Function Equals(objInfo As CPaperFeedTray) As Boolean
        '引数　：objInfo   CPaperFeedTray 比較対象のインスタンス
        '戻り値：比較結果　True:同値、False:非同値
        '機能説明　：指定されたインスタンスと現在のインスタンスとのプロパティ値を比較する
        '************************************************************************************
        Public Shadows Function Equals(ByVal objInfo As CPaperFeedTray) As Boolean
            With objInfo
                ' Equality rests entirely on the collection's Equals. objInfo must not be Nothing.
                ' Because Equals is declared with Shadows, a call through an Object reference uses
                ' Object.Equals instead.
                If Not Me.TraySettingList.Equals(.TraySettingList) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
