' Holds, for one text field, whether the edit-record and list-record strings have matched so far,
' and whether the edit string should be copied across. Compare clears the edit string on the first
' mismatch and latches that state. Move copies the edit string into the list string only when
' CheckState is Checked.
Imports System.Windows.Forms

Namespace GUI.Setting.Authentication.Parameter
    Public Class CTextBox
#Region "Member variables"
        Private myCheckState As CheckState = CheckState.Unchecked 'Checked:適用対象 Unchecked:適用対象外
        ''' <summary>
        ''' Starts True, and only Compare or the Equals setter change it. Once Compare sets it
        ''' False, it stays False until the setter resets it.
        ''' </summary>
        Private myEquals As Boolean = True              'True=前回と同じ False=前回と違う
#End Region

#Region "Methods"
        ''' <summary>
        ''' 適用対象チェック状態セットプロパティ
        ''' </summary>
        ''' <value>Checked→適用する。 Unchecked→適用しない</value>
        Public Property CheckState() As System.Windows.Forms.CheckState
            Get
                Return myCheckState
            End Get
            Set(ByVal Value As System.Windows.Forms.CheckState)
                myCheckState = Value
            End Set
        End Property

        ''' <summary>
        ''' 現在の設定を前回起動時の概要表示取得時の設定と比較する
        ''' </summary>
        ''' <value>False(=前回と異なる)/True(=前回通り)</value>
        ''' <returns>False(=前回と異なる)/True(=前回通り)</returns>
        Public Property Equals() As Boolean
            Get
                Return myEquals
            End Get
            Set(ByVal Value As Boolean)
                myEquals = Value
            End Set
        End Property

        ReadOnly Property Enabled() As Boolean
            Get
                ' Mirrors myEquals, so the field counts as enabled only while no mismatch has been
                ' seen.
                Enabled = myEquals
            End Get
        End Property
#End Region

#Region "Public methods"
        ''' <summary>
        ''' 操作対象（追加）レコードのプロパティのコレクションを比較して設定を順次適用する
        ''' </summary>
        ''' <param name="strEdit">操作対象（追加）レコードの指定プロパティ</param>
        ''' <param name="strList">概要表示レコードの指定プロパティ</param>
        ''' <remarks></remarks>
        Public Sub Compare(ByRef strEdit As String, ByVal strList As String)
            ' Only the first mismatch is acted on. For edit "abc" and list "abd", strEdit is
            ' cleared and myEquals becomes False; any later call then leaves strEdit as given.
            If myEquals = True Then
                If strList <> strEdit Then
                    strEdit = ""
                    myEquals = False
                End If
            End If
        End Sub

        ''' <summary>
        ''' 操作対象レコードに設定を適用する
        ''' </summary>
        ''' <param name="strEdit">操作対象レコードの指定プロパティ</param>
        ''' <param name="strList">概要表示レコードの指定プロパティ</param>
        ''' <remarks></remarks>
        Public Sub Move(ByRef strEdit As String, ByRef strList As String)
            ' The copy runs from edit to list: strList is overwritten by strEdit. With CheckState
            ' Unchecked or Indeterminate, neither string changes.
            If myCheckState = System.Windows.Forms.CheckState.Checked Then
                strList = strEdit
            End If
        End Sub

#End Region

    End Class
End Namespace
