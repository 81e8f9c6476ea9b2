' Holds one subject entry as an XML-serializable record: a number, a registration flag kept as
' text, a title and an edit state. IsEntryByFlag, IsEdited and IsError each test the edit state
' against a fixed set of EEditFlag values, and IsExist combines the first and third. SetDefault
' and ClearData clear different subsets of the fields, and Copy together with Equals lets callers
' snapshot an entry and later detect content changes.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' 件名設定
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="SubjectInfo")> _
    Public Class CSubjectSetting

#Region "Fields"
        ''' <summary>No</summary>
        Private mySubjectNo As String = ""
        ''' <summary>登録</summary>
        Private myEntry As String = CStr(False)
        ''' <summary>件名タイトル</summary>
        Private mySubjectTitle As String = ""
        ''' <summary>編集フラグ</summary>
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered
#End Region

#Region "Properties"
        ''' <summary>No</summary>
        Public Property SubjectNo() As String
            Get
                Return Me.mySubjectNo
            End Get
            Set(ByVal value As String)
                Me.mySubjectNo = value
            End Set
        End Property

        '登録
        Public Property Entry() As String
            Get
                ' Returns the raw text, "False" unless set; only this form reaches XML, because
                ' IsEntry is marked XmlIgnore.
                Return myEntry
            End Get
            Set(ByVal value As String)
                myEntry = value
            End Set
        End Property

        ''' <summary>件名タイトル</summary>
        Public Property SubjectTitle() As String
            Get
                Return Me.mySubjectTitle
            End Get
            Set(ByVal value As String)
                Me.mySubjectTitle = value
            End Set
        End Property

        ''' <summary>編集フラグ</summary>
        Public Property EditFlag() As EEditFlag
            Get
                Return Me.myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                Me.myEditFlag = value
            End Set
        End Property

#End Region

#Region "Method"
        ''' <summary>
        ''' 初期化（情報が登録されていない状態）にする
        ''' </summary>
        ''' <param name="_DoInit">管理項目を初期化するか（デフォルト認証情報では初期化しない）</param>
        ''' <remarks></remarks>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            '管理項目を設定
            If _DoInit = True Then
                ' Only a full reset clears the number and edit state; otherwise the entry keeps
                ' its number, so a default entry can still be found by IsDefault.
                Me.mySubjectNo = ""
                Me.myEditFlag = EEditFlag.NotRegistered
            End If

            ' Both modes clear the flag and title, so IsEntryByFlag returns False afterwards
            ' whatever the edit state.
            Me.myEntry = CStr(False)
            Me.mySubjectTitle = ""
        End Sub

        ''' <summary>
        ''' デフォルトの認証情報かを取得する
        ''' </summary>
        ''' <param name="strDefaultNo">デフォルトの認証情報のインデックス</param>
        ''' <returns>デフォルトの認証情報の場合True</returns>
        ''' <remarks></remarks>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            ' Numbers compare as integers, so "01" matches "1"; non-numeric text on either side
            ' gives False instead of a conversion error.
            If IsNumeric(Me.mySubjectNo) = False Then Return False
            If IsNumeric(strDefaultNo) = False Then Return False

            If CInt(Me.mySubjectNo) = CInt(strDefaultNo) Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' 登録されたかを取得する
        ''' </summary>
        ''' <returns>登録情報ありの場合はTrue</returns>
        ''' <remarks></remarks>
        Public Function IsEntryByFlag() As Boolean
            ' Needs both an edit state from this list and a True flag; Deleted, NotRegistered or
            ' an error state gives False even with the flag set.
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                    If Me.IsEntry Then
                        Return True
                    Else
                        Return False
                    End If

                Case Else
                    Return False

            End Select
        End Function

        ''' <summary>
        ''' 情報の変更があるかを取得する
        ''' </summary>
        ''' <returns>編集した情報がある場合True</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            Select Case Me.myEditFlag
                ' Deleted counts as a pending change here although IsEntryByFlag treats it as
                ' unregistered.
                Case EEditFlag.Appended, EEditFlag.Modified, EEditFlag.Deleted
                    Return True

                Case Else
                    Return False

            End Select
        End Function

        ''' <summary>
        ''' 登録処理でエラーとなっているかを取得する
        ''' </summary>
        ''' <returns>True:エラーあり、False:エラーなし</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            'Me.EditFlagの値で判定
            Select Case Me.myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True

                Case Else
                    Return False

            End Select
        End Function

        ''' <summary>
        ''' 登録された情報があるか（登録済み、または新規登録があるか）を取得する
        ''' </summary>
        ''' <returns>登録された情報がある場合True</returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' Or evaluates both checks; an entry in an error state counts as existing even when
            ' its flag is False.
            Return IsEntryByFlag() Or Me.IsError()
        End Function

        ''' <summary>
        ''' オブジェクトのコピーを作成する
        ''' </summary>
        ''' <returns>コピーを作成したオブジェクト</returns>
        Public Function Copy() As CSubjectSetting
            Dim objNew As New CSubjectSetting
            With objNew
                .SubjectNo = Me.SubjectNo
                .Entry = Me.Entry
                .SubjectTitle = Me.SubjectTitle
                ' The edit state is copied too, so the copy answers IsEdited, IsError and IsExist
                ' like the source.
                .EditFlag = Me.EditFlag
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' 同じ情報を持つかどうかを取得する
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>同じ情報を持つ場合Trueを返す</returns>
        Public Function Equals(ByVal objInfo As CSubjectSetting) As Boolean
            With objInfo
                ' objInfo must not be Nothing. Number and title compare as exact, case-sensitive
                ' text and the flag by its Boolean value; EditFlag is not compared, so entries
                ' differing only in edit state are equal.
                If Me.SubjectNo.Equals(.SubjectNo) = False Then Return False
                If Me.IsEntry.Equals(.IsEntry) = False Then Return False
                If Me.SubjectTitle.Equals(.SubjectTitle) = False Then Return False
            End With
            Return True
        End Function


#End Region

#Region "Property"

        ''' <summary>
        ''' 登録可否を Boolean で取得する
        ''' </summary>
        ''' <returns></returns>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEntry() As Boolean
            Get
                ' Converts the stored text: "True" or "False" in any letter case works, and text
                ' that cannot convert throws InvalidCastException.
                Return CBool(Me.myEntry)
            End Get
            Set(ByVal value As Boolean)
                ' Stores "True" or "False", the text form that Entry serializes.
                myEntry = CStr(value)
            End Set
        End Property

#End Region

#Region "ClearData"
        ''' <summary>
        ''' データのクリア
        ''' </summary>
        Public Sub ClearData()
            ' Clears only the title; unlike SetDefault it keeps the number, flag and edit state.
            SubjectTitle = ""
        End Sub

#End Region
    End Class

End Namespace
