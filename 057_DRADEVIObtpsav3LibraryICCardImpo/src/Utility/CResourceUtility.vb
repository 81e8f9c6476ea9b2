Namespace Utility
    ''' <summary>
    ''' リソースユーティリティ
    ''' </summary>
    ''' <remarks>
    ''' Sets the texts and tooltips of the wizard's forms and panels and reads its messages from the
    ''' project's own resources (My.Resources). A key is the owner's full name plus "." and the
    ''' control name, with every "." written as "_"; a missing key shows as "_" plus the key. This
    ''' file is compiled into 057 (ICCardImportLib) and 121 (H10301Import), so the message
    ''' namespace is the root namespace of the assembly that holds it.
    ''' </remarks>
    Public Class CResourceUtility

        ''' <summary>メッセージのネームスペース (例: DRADEVIO.bt.psa.v3.Library.ICCardImportLib.)</summary>
        Private Shared ReadOnly DEFAULT_NAMESPACE As String = GetType(CResourceUtility).Namespace.Substring(0, GetType(CResourceUtility).Namespace.Length - "Utility".Length)

        ''' <summary>リソースからテキストを設定しないコントロール名の末尾</summary>
        Private Const NOT_TARGET_SUFFIX As String = "_No"

        ''' <summary>ツールチップを表示するコントロールの型</summary>
        Private Shared ReadOnly myToolTipTargetTypes As Type() = {GetType(TextBox), GetType(Button), GetType(CheckBox), GetType(RadioButton), GetType(ComboBox), GetType(TabPage), GetType(NumericUpDown)}

        ''' <summary>リソースから表示文字列を設定するコントロールの型</summary>
        Private Shared ReadOnly mySetTextTypes As Type() = {GetType(Button), GetType(CheckBox), GetType(RadioButton), GetType(GroupBox), GetType(Label), GetType(LinkLabel), GetType(TabPage)}

        ''' <summary>
        ''' フォームのリソース設定 (キーはフォームの型名)
        ''' </summary>
        Public Shared Sub SetResource(ByVal _form As Form, ByVal _ToolTip As ToolTip, ByVal _Menu As MainMenu)
            setFormResource(_form, _form.GetType.FullName, _ToolTip, Nothing)
        End Sub

        ''' <summary>
        ''' フォームのリソース設定 (notTargetControls と同名のコントロールにはツールチップを設定しない)
        ''' </summary>
        Public Shared Sub SetResource(ByVal _form As Form, ByVal _ToolTip As ToolTip, ByVal notTargetControls As Control())
            setFormResource(_form, _form.GetType.FullName, _ToolTip, notTargetControls)
        End Sub

        ''' <summary>
        ''' フォームのリソース設定 (キーはフォームの型名 + "." + targetName)
        ''' </summary>
        Public Shared Sub SetResource(ByVal _form As Form, ByVal targetName As String, ByVal _ToolTip As ToolTip, ByVal _Menu As MainMenu)
            setFormResource(_form, _form.GetType.FullName & "." & targetName, _ToolTip, Nothing)
        End Sub

        ''' <summary>
        ''' フォームのリソース設定 (キーは targetControl の型名)
        ''' </summary>
        Public Shared Sub SetResource(ByVal _form As Form, ByVal targetControl As Control, ByVal _ToolTip As ToolTip, ByVal _Menu As MainMenu)
            setFormResource(_form, targetControl.GetType.FullName, _ToolTip, Nothing)
        End Sub

        ''' <summary>
        ''' コントロール群のリソース設定。どの階層でもキーは _RootName + "." + コントロール名
        ''' </summary>
        Public Shared Sub SetResource(ByVal _RootName As String, ByVal _controls As Control.ControlCollection, ByVal _ToolTip As ToolTip)
            setControlsResource(_RootName, _controls, _ToolTip, Nothing)
        End Sub

        ''' <summary>
        ''' メッセージを取得 (キーはルート名前空間 + _MessageId)
        ''' </summary>
        Public Shared Function GetResourceMessage(ByVal _MessageId As String) As String
            Return getResource(DEFAULT_NAMESPACE & _MessageId)
        End Function

        Private Shared Sub setFormResource(ByVal _form As Form, ByVal _namespace As String, ByVal _ToolTip As ToolTip, ByVal notTargetControls As Control())
            _form.Text = getResource(_namespace)
            setControlsResource(_namespace, _form.Controls, _ToolTip, notTargetControls)
        End Sub

        Private Shared Sub setControlsResource(ByVal _RootName As String, ByVal _controls As Control.ControlCollection, ByVal _ToolTip As ToolTip, ByVal notTargetControls As Control())
            For Each _control As Control In _controls
                ' リソースからテキストをセットする
                If Array.IndexOf(mySetTextTypes, _control.GetType) >= 0 AndAlso Not _control.Name.EndsWith(NOT_TARGET_SUFFIX) Then
                    _control.Text = getResource(_RootName & "." & _control.Name)
                End If

                If _ToolTip IsNot Nothing AndAlso Array.IndexOf(myToolTipTargetTypes, _control.GetType) >= 0 _
                        AndAlso (notTargetControls Is Nothing OrElse Array.Exists(notTargetControls, Function(c) c.Name = _control.Name) = False) Then
                    Dim toolTipText As String = getResource(_RootName & "." & _control.Name & ".ToolTip")
                    If toolTipText.StartsWith("_") Then toolTipText = ""
                    _ToolTip.SetToolTip(_control, toolTipText)
                End If

                ' ListView の列見出しは各パネルが設定する
                If Not TypeOf _control Is ListView Then
                    setControlsResource(_RootName, _control.Controls, _ToolTip, notTargetControls)
                End If
            Next
        End Sub

        ''' <summary>
        ''' リソースを取得。リソース名には"."が使えないので"_"に変換する
        ''' </summary>
        Private Shared Function getResource(ByVal strResourceCode As String) As String
            Dim rs As String = Nothing
            Try
                rs = My.Resources.ResourceManager.GetString(strResourceCode.Replace(".", "_"))
            Catch ex As System.Resources.MissingManifestResourceException
            End Try
            If "".Equals(Trim(rs)) Then
                Return "_" & strResourceCode
            End If
            Return rs
        End Function

    End Class
End Namespace
