' Holds the three home-screen key slots plus three application ID strings for a custom home
' screen, serialized under the XML type name ApplicationKey, with string constants for the
' available key names. The properties only store and return their fields, so nothing limits a slot
' to those constants. Copy fills a default instance with all six values and Equals compares the
' same six in order, returning False at the first difference; both must change together when a
' field is added.
#Region " Imports "

Imports System.Xml.Serialization

#End Region

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' カスタムホーム用アプリケーションキーの登録詳細クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("ApplicationKey")> _
    Public Class CApplicationKey

        ''' <summary>コピー</summary>
        Public Const ApplicationKey_Copy As String = "Copy"

        ''' <summary>ファクス/スキャン</summary>
        Public Const ApplicationKey_FaxScan As String = "FaxScan"

        ''' <summary>BOX</summary>
        Public Const ApplicationKey_Box As String = "Box"

        ''' <summary>メータカウンター</summary>
        Public Const ApplicationKey_ImageDealer As String = "ImageDealer"

        ''' <summary>メニュー(ラージ)</summary>
        Public Const ApplicationKey_Menu As String = "Menu"

        ''' <summary>ブラウザー</summary>
        Public Const ApplicationKey_Browser As String = "Browser"

        ''' <summary>Open APIアプリケーション</summary>
        Public Const ApplicationKey_OpenApiApplication As String = "OpenApiApplication"

        ''' <summary>テンキー</summary>
        Public Const ApplicationKey_TenKey As String = "TenKey"

        ''' <summary>カスタムディスプレイ(拡大表示)</summary>
        Public Const ApplicationKey_EnlargeDisplay As String = "EnlargeDisplay"

        ''' <summary>ヘルプ</summary>
        Public Const ApplicationKey_Help As String = "Help"

        ''' <summary>ボイスガイダンス</summary>
        Public Const ApplicationKey_VoiceGuidance As String = "VoiceGuidance"

        ''' <summary>メニュー(ファンクションキー断片)</summary>
        Public Const ApplicationKey_Menu2 As String = "Menu2"

        ''' <summary>ユーザー情報</summary>
        Public Const ApplicationKey_AccessKey As String = "AccessKey"

        ''' <summary>多機能プラットフォーム</summary>
        Public Const ApplicationKey_OpenapiAppliAndIws As String = "OpenapiAppliAndIws"


        ''' <summary>ホーム画面左上</summary>
        Private myKey1 As String = ApplicationKey_Copy

        ''' <summary>ホーム画面中央上</summary>
        Private myKey2 As String = ApplicationKey_FaxScan

        ''' <summary>ホーム画面右上</summary>
        Private myKey3 As String = ApplicationKey_Box

        ''' <summary>アプリケーションID1</summary>
        ''' <remarks>未使用項目</remarks>
        Private myApplicationId1 As String = ""

        ''' <summary>アプリケーションID2</summary>
        ''' <remarks>未使用項目</remarks>
        Private myApplicationId2 As String = ""

        ''' <summary>アプリケーションID3</summary>
        ''' <remarks>未使用項目</remarks>
        Private myApplicationId3 As String = ""


        ''' <summary>ホーム画面左上</summary>
        Public Property Key1() As String
            Get
                ' Defaults to ApplicationKey_Copy; XmlSerializer creates the object with its
                ' default constructor, so a missing element keeps this value.
                Return myKey1
            End Get
            Set(ByVal value As String)
                ' Any string is accepted; Equals calls Key1.Equals on this side, so Nothing must
                ' not be assigned.
                myKey1 = value
            End Set
        End Property

        ''' <summary>ホーム画面中央上</summary>
        Public Property Key2() As String
            Get
                ' Defaults to ApplicationKey_FaxScan.
                Return myKey2
            End Get
            Set(ByVal value As String)
                myKey2 = value
            End Set
        End Property

        ''' <summary>ホーム画面右上</summary>
        Public Property Key3() As String
            Get
                ' Defaults to ApplicationKey_Box, completing the Copy, FaxScan, Box default
                ' layout.
                Return myKey3
            End Get
            Set(ByVal value As String)
                myKey3 = value
            End Set
        End Property

        ''' <summary>アプリケーションID1</summary>
        ''' <remarks>未使用項目</remarks>
        Public Property ApplicationId1() As String
            Get
                ' The ID values start as empty strings, so untouched instances match on all three.
                Return myApplicationId1
            End Get
            Set(ByVal value As String)
                myApplicationId1 = value
            End Set
        End Property

        ''' <summary>アプリケーションID2</summary>
        ''' <remarks>未使用項目</remarks>
        Public Property ApplicationId2() As String
            Get
                Return myApplicationId2
            End Get
            Set(ByVal value As String)
                myApplicationId2 = value
            End Set
        End Property

        ''' <summary>アプリケーションID3</summary>
        ''' <remarks>未使用項目</remarks>
        Public Property ApplicationId3() As String
            Get
                Return myApplicationId3
            End Get
            Set(ByVal value As String)
                myApplicationId3 = value
            End Set
        End Property


        ''' <summary>
        ''' インスタンスをコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Copy() As CApplicationKey
            ' The defaults set by New are all overwritten below, so they never reach the result.
            Dim objInstance As New CApplicationKey
            With objInstance
                ' Strings are immutable, so sharing the reference still gives an independent copy.
                .Key1 = Me.Key1
                .Key2 = Me.Key2
                .Key3 = Me.Key3
                .ApplicationId1 = Me.ApplicationId1
                .ApplicationId2 = Me.ApplicationId2
                .ApplicationId3 = Me.ApplicationId3
            End With
            Return objInstance
        End Function

        ''' <summary>
        ''' 内容が等しいかをチェックする
        ''' </summary>
        ''' <param name="objInfo">対象</param>
        ''' <returns>
        '''   true  = 等しい
        '''   false = 等しくない
        ''' </returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CApplicationKey) As Boolean
            ' Comparison is ordinal and case-sensitive; a call through an Object-typed reference
            ' binds to Object.Equals and compares references instead. objInfo must not be Nothing.
            With objInfo
                ' The check order only decides which field ends the comparison; the result is the
                ' same whichever one differs.
                If Me.Key1.Equals(.Key1) = False Then
                    Return False
                ElseIf Me.Key2.Equals(.Key2) = False Then
                    Return False
                ElseIf Me.Key3.Equals(.Key3) = False Then
                    Return False
                ElseIf Me.ApplicationId1.Equals(.ApplicationId1) = False Then
                    Return False
                ElseIf Me.ApplicationId2.Equals(.ApplicationId2) = False Then
                    Return False
                ElseIf Me.ApplicationId3.Equals(.ApplicationId3) = False Then
                    Return False
                End If
            End With
            ' Reached only after all six values matched exactly.
            Return True
        End Function

    End Class
End Namespace
