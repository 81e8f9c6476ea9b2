' Base dialog form that fixes a modal dialog look and fills control captions and tooltips from
' resource strings. The constructor runs designer setup, then myInit applies the dialog
' appearance. A derived form calls myFormResourceSetting with its ToolTip, which sets the title
' and then walks every control depth-first. myGetResource and myContextMenuResourceSetting supply
' numbered and menu strings. Every key starts with the runtime type's full name, so each derived
' form reads its own strings rather than FDialog's.
Option Strict On

Imports bt = DRADEVIO.bt.psa.v2.Library.FileImportLib
Imports System.Reflection
Imports System.Resources

Namespace GUI.Base


Class FDialog

    'ファイル名設定
    Private myNamespace As String = Me.GetType.ToString

    'リソース読み込み
    Private myResourceLoader As New Utility.ResourceLoader(System.Reflection.Assembly.GetExecutingAssembly, "")

#Region "コンストラクタ"

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナーで必要です。
        InitializeComponent()

        '初期化 10/04/06
        myInit()

    End Sub

#End Region

    
    ''' <summary>
    '''     初期処理用の関数
    ''' </summary>
	Private Sub myInit()

		' Applied right after InitializeComponent in the constructor, so these values replace
		' whatever the designer set for the same properties.
		Me.StartPosition = FormStartPosition.CenterParent
		Me.ShowInTaskbar = False
		Me.MinimizeBox = False
		Me.MaximizeBox = False
		Me.ControlBox = True
        Me.KeyPreview = True
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog      'Ver.4 Windows標準フォームに変更
    End Sub

#Region "リソース取得"

    ''' <summary>文字列を取得。</summary>
    ''' <param name="intResourceNumber">リソース行。</param>
    ''' <returns>リソースから取得した文字列を返す。</returns>
    ''' <remarks>
    ''' 文字列を(XXXXX.ResID)形式で返す。
    ''' </remarks>
    Protected Function myGetResource(ByVal intResourceNumber As Integer) As String
        ' The key is the form's full type name plus the number, so the same number in two
        ' different forms gives two different strings.
        Return myResourceLoader.GetString(myNamespace, intResourceNumber)
    End Function

#End Region

#Region "リソース設定"

    ''' <summary>フォームが表示用リソース文字列、ツールチップを設定</summary>
    ''' <param name="objToolTip">オーナーフォームで使用するツールチップ宣言変数</param>
    ''' <remarks>フォームにあったコントロールのリソースを設定したりする</remarks>
    Protected Sub myFormResourceSetting(ByVal objToolTip As System.Windows.Forms.ToolTip)

        'ツールチップ設定
        'ツールチップが消えるまでの時間 :  5000 = 5秒
        objToolTip.AutoPopDelay = 5000
        'ツールチップが表示されるまでの時間 :  1000 = 1秒
        objToolTip.InitialDelay = 1000
        'ツールチップ切り替え時間（ツールチップからツールチップ） :  500 = 0.5秒
        objToolTip.ReshowDelay = 500
        objToolTip.ShowAlways = True

        'フォームのオブジェクト全てにリソースを設定
        'フォームタイトル設定
        Me.Text = myResourceLoader.GetString(myNamespace)
        ' The title uses the bare type name as its key; controls then use the type name, a dot and
        ' the control name.
        ResourceSetting(Me.Controls, objToolTip)

    End Sub

    ''' <summary>コンテキストメニューのリソース設定</summary>
    ''' <param name="objContextMenu">コンテキストメニュー</param>
    ''' <param name="strContextMenuText">コンテキストメニュー名</param>
    ''' <remarks>コンテキストメニューのリソースを設定する。</remarks>
    Protected Sub myContextMenuResourceSetting(ByVal objContextMenu As System.Windows.Forms.ContextMenu, ByVal strContextMenuText As String)

        For Each objChile As System.Windows.Forms.MenuItem In objContextMenu.MenuItems
            ' The key is the type name, the menu name and the item index padded to five digits;
            ' for example, index 3 of menu "ctxMenu" reads "<type>.ctxMenu.00003". Only top-level
            ' items are visited, and reordering them shifts which string each item receives.
            objChile.Text = myResourceLoader.GetString(myNamespace & "." & strContextMenuText & "." & objChile.Index.ToString.PadLeft(5, "0"c))
        Next
    End Sub

#Region "リソースの設定"

    ''' <summary>オブジェクト内のコントロールを再帰的に見ていく関数</summary>
    ''' <param name="objControlCollection">コレクション</param>
    ''' <param name="objToolTip">オーナーフォームで使用するツールチップ宣言変数</param>
    Private Sub ResourceSetting(ByVal objControlCollection As Control.ControlCollection, ByVal objToolTip As System.Windows.Forms.ToolTip)

        For Each objMyControl As System.Windows.Forms.Control In objControlCollection

            '変数
            'コントロールタイプ
            Dim strControlType As String

            'オブジェクト設定文字列をツールチップに設定
            Dim strResource As String
            Dim myNumericUpDown2 As System.Windows.Forms.Control


            'オブジェクトのタイプ取得
            strControlType = objMyControl.GetType.ToString

            ' Matches the exact type name, so a subclass of one of these controls reports its own
            ' name and keeps its designer text.
            Select Case strControlType

                'コントロールとツールチップが必要なもの
                Case "System.Windows.Forms.GroupBox", "System.Windows.Forms.Label", _
                     "System.Windows.Forms.LinkLabel", _
                     "System.Windows.Forms.Button", _
                     "System.Windows.Forms.CheckBox", _
                     "System.Windows.Forms.RadioButton"

                    '_No付きのコントロールは付属コントロールであり、テキストは設定しない
                    If objMyControl.Name.LastIndexOf("_No") < 0 Then

                        ' LastIndexOf finds "_No" anywhere in the name; for example,
                        ' "lblPassword_Acs" gets a caption but "lblCount_No1" does not.
                        objMyControl.Text = myResourceLoader.GetString(myNamespace & "." & objMyControl.Name)

                    End If

                    '_AcsD付きのコントロールは…を表示する
                    If objMyControl.Name.LastIndexOf("_AcsD") > -1 Then
                        ' Checked separately from "_No", so the ellipsis is appended to either the
                        ' looked-up caption or the designer text.
                        objMyControl.Text &= "..."
                    End If

            End Select


            '全てのコントロールにツールチップの設定の可能性があるので判定
            With objToolTip
                'ツールチップ設定を取得
                strResource = .GetToolTip(objMyControl)
                'ツールチップがある場合はリソースを設定
                If strResource <> "" Then
                    ' The designer tooltip only acts as a flag here: controls that are unnamed or
                    ' have no tooltip are left as they are. The rest get their tooltip from the
                    ' type name, control name and ".ToolTip" key.
                    If objMyControl.Name <> "" Then
                        '文字列設定取得
                        .SetToolTip(objMyControl, myResourceLoader.GetString(myNamespace & "." & objMyControl.Name & ".ToolTip"))

                        '個別処理
                        'NumericUpDownのPadが抜けてたKLUGEを適用する
                        If objMyControl.GetType.ToString = "System.Windows.Forms.NumericUpDown" Then
                            ' The inner parts of a NumericUpDown are separate child controls, so
                            ' each gets its parent's tooltip and it shows wherever the pointer
                            ' lands.
                            For Each myNumericUpDown2 In objMyControl.Controls
                                .SetToolTip(myNumericUpDown2, myResourceLoader.GetString(myNamespace & "." & objMyControl.Name & ".ToolTip"))

                            Next
                        End If
                    End If
                End If
            End With


            '子コントロールに対して再帰的にプロシージャを呼び出し
            ResourceSetting(objMyControl.Controls, objToolTip)

        Next
    End Sub

#End Region

#End Region

End Class
End Namespace
