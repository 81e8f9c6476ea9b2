' Models the state of an optional device function as a function code plus a status string, and
' provides a typed list of such entries. Status is a free-form string: the constructor starts it
' at Status_Unidentifed, and IsEnable reduces it to a Boolean by testing it against Status_Enable.
' The XmlType names FunctionStatus and FunctionStatusList set the XML type names that
' XmlSerializer uses in place of the class names. The list's Copy and Equals work element by
' element through each entry's own Copy and Equals.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminInfo.EnableFunctionInfo
    ''' <summary>機能追加状態クラス</summary>
    <XmlTypeAttribute(TypeName:="FunctionStatus")> _
    Public Class CFunctionStatus

#Region " Const "
        ''' <summary>追加機能の状態(WaitReboot:再起動待ち)</summary>
        Public Const Status_WaitReboot As String = "WaitReboot"
        ''' <summary>追加機能の状態(Enable:使用可能)</summary>
        Public Const Status_Enable As String = "Enable"
        ''' <summary>追加機能の状態(Disable:使用不可)</summary>
        Public Const Status_Disable As String = "Disable"
        ''' <summary>追加機能の状態(NotSupported:未対応)</summary>
        Public Const Status_NotSupported As String = "NotSupported"
        ''' <summary>追加機能の状態(Unidentifed:GetFunctionを行っていない)</summary>
        Public Const Status_Unidentifed As String = "Unidentifed"
        ''' <summary>機能コード文字列(拡張機能キット1)</summary>
        Public Const FunctionCode_FEK1 As String = "LK-101"
        ''' <summary>機能コード文字列(拡張機能キット2)</summary>
        Public Const FunctionCode_FEK2 As String = "LK-102"
        ''' <summary>機能コード文字列(拡張機能キット3)</summary>
        Public Const FunctionCode_FEK3 As String = "LK-103"
#End Region

#Region " Declarations "
        ''' <summary>機能コード</summary>
        Private myFunctionCode As String
        ''' <summary>機能追加状態項目</summary>
        Private myStatus As String
#End Region

#Region " Public Properties "
        ''' <summary>機能コードを取得または設定します。</summary>
        ''' <value>機能コード(FunctionCode)</value>
        ''' <returns>機能コードを返します。</returns>
        Public Property FunctionCode() As String
            Get
                ' FunctionCode accepts any string. The FunctionCode_ constants are only values a
                ' caller can compare it with, and nothing here enforces them.
                Return myFunctionCode
            End Get
            Set(ByVal Value As String)
                myFunctionCode = Value
            End Set
        End Property

        ''' <summary>機能追加状態を取得または設定します。</summary>
        ''' <value>機能追加状態(Status)</value>
        ''' <returns>機能追加状態を返します。</returns>
        Public Property Status() As String
            Get
                Return myStatus
            End Get
            Set(ByVal Value As String)
                myStatus = Value
            End Set
        End Property
#End Region

#Region " Constructor "
        ''' <summary>
        ''' 機能追加状態クラス初期化します。
        ''' </summary>
        Public Sub New()
            'メンバの初期化
            myFunctionCode = ""
            ' A new entry starts at Status_Unidentifed rather than an empty string, so IsEnable
            ' stays False until Status is set to exactly Status_Enable.
            myStatus = Status_Unidentifed
        End Sub
#End Region

#Region " Public Methods "
        ''' <summary>機能追加状態クラスのコピーを作成します。</summary>
        ''' <returns>機能追加状態項目</returns>
        Public Function Copy() As CFunctionStatus
            ' The copy starts at Status_Unidentifed, but both fields are overwritten below, so it
            ' ends up with the source's status even when that status is Nothing.
            Dim retInfo As New CFunctionStatus    'コピー先オブジェクト

            With retInfo
                'プロパティの値をコピー
                .FunctionCode = Me.FunctionCode
                .Status = Me.Status
            End With
            Return retInfo
        End Function

        ''' <summary>
        ''' 同一オブジェクトかを判定する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        Public Function Equals(ByVal objInfo As CFunctionStatus) As Boolean
            With objInfo
                ' objInfo must not be Nothing. The code and the status are compared ordinally and
                ' case-sensitively, and a Nothing FunctionCode or Status on this instance throws
                ' NullReferenceException.
                If Me.FunctionCode.Equals(.FunctionCode) = False Then
                    Return False
                End If
                If Me.Status.Equals(.Status) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

#Region " Public Properties (User Extension) "
        ''' <summary>
        ''' 対象の機能が有効か
        ''' </summary>
        ''' <returns>
        '''   <para>True: Status=Enable　（使用可能）</para>
        '''   <para>False: Status:Enable以外、またはStatus=Nothing</para>
        ''' </returns>
        Public ReadOnly Property IsEnable() As Boolean
            Get
                ' Equals is called on the constant, so the test is ordinal and case-sensitive:
                ' "Enable" gives True, while "enable", "WaitReboot" or an empty string give False.
                ' The property is read-only, so XmlSerializer does not write it out.
                If Me.Status Is Nothing Then
                    Return False
                ElseIf Status_Enable.Equals(Me.Status) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property
#End Region

    End Class

#Region " Function Status "
    ''' <summary>機能追加項目一覧クラス</summary>
    <XmlTypeAttribute(TypeName:="FunctionStatusList")> _
    Public Class CFunctionStatusList : Inherits CollectionBase
#Region " Public Methods "
        ''' <summary>機能追加項目を取得または設定します。</summary>
        ''' <param name="index">機能追加項目一覧のインデックス</param>
        ''' <returns>機能追加項目を返します。</returns>
        Default Public Property Item(ByVal index As Integer) As CFunctionStatus
            Get
                ' index must lie between 0 and Count - 1, or ArgumentOutOfRangeException is
                ' thrown. The stored object is cast back to CFunctionStatus.
                Return CType(List.Item(index), CFunctionStatus)
            End Get
            Set(ByVal Value As CFunctionStatus)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>機能追加項目一覧の追加(Add処理)を行います。</summary>
        ''' <param name="value">機能追加項目の値</param>
        ''' <returns>終了コード</returns>
        Public Function Add(ByVal value As CFunctionStatus) As Integer
            ' CollectionBase rejects Nothing with ArgumentNullException. Otherwise this returns
            ' the new entry's zero-based index.
            Return (List.Add(value))
        End Function

        ''' <summary>インデックス判定を行います。</summary>
        ''' <param name="value">機能追加項目の値</param>
        ''' <returns>数値</returns>
        Public Function IndexOf(ByVal value As CFunctionStatus) As Integer
            ' The lookup uses Object.Equals, which CFunctionStatus does not override, so it finds
            ' an entry only by reference. A Copy of a listed entry gives -1.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>機能追加項目一覧の挿入(Insert処理)を行います。</summary>
        ''' <param name="index">機能追加項目一覧のインデックス</param>
        ''' <param name="value">機能追加項目の値</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CFunctionStatus)
            List.Insert(index, value)
        End Sub

        ''' <summary>機能追加項目一覧の削除(Remove処理)を行います。</summary>
        ''' <param name="value">機能追加項目の値</param>
        Public Sub Remove(ByVal value As CFunctionStatus)
            ' Removal also matches by reference, and CollectionBase throws ArgumentException when
            ' the instance is not in the list.
            List.Remove(value)
        End Sub

        ''' <summary>コレクションに指定した要素が含まれているかどうかを確認します。</summary>
        Public Function Contains(ByVal value As CFunctionStatus) As Boolean
            ' Because of the reference test, Contains(entry.Copy) is False even when an equal
            ' entry is present.
            Return (List.Contains(value))
        End Function

        ''' <summary>機能追加項目一覧のコピーを作成します。</summary>
        ''' <returns>機能追加項目一覧</returns>
        Public Function Copy() As CFunctionStatusList
            Dim retInfo As New CFunctionStatusList

            For i As Integer = 0 To Me.Count - 1
                ' Entries are copied in their original order through CFunctionStatus.Copy, so the
                ' new list shares no entry objects with this one.
                retInfo.Add(Me.Item(i).Copy)
            Next
            Return retInfo
        End Function

        ''' <summary>
        ''' 同一オブジェクトかを判定する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        Public Function Equals(ByVal objInfo As CFunctionStatusList) As Boolean
            ' A Nothing argument counts as unequal rather than raising an error.
            If objInfo Is Nothing Then
                Return False
            End If

            '拡張機能情報の件数を検査
            If objInfo.Count <> Me.Count Then
                ' Lists of different lengths fail fast, before any entry is compared.
                Return False
            End If

            ' Order matters: the same function codes listed in a different order compare unequal.
            ' Two empty lists reach Return True.
            For i As Integer = 0 To Me.Count - 1
                '拡張機能情報を逐一検査
                If objInfo(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next

            ' Reached only when every entry matched the one at the same index through the typed
            ' CFunctionStatus.Equals.
            Return True
        End Function
#End Region
    End Class

#End Region


End Namespace
