' Holds one tracking entry: its settings, its counters, an edit flag, whether its counters should
' be cleared and whether it is shown in a list. The edit-flag predicates classify the entry for
' the editing screen, and SetDefault returns it to the state of a new instance. A shared
' collection of 16 header names, filled once by the static constructor, pairs with
' GetPackageDataRecord to write the entry as one tab-separated line of a package file. Copy
' carries over every member, while Equals compares only the settings, the counters and the
' counter-clear string.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine

Namespace UserAuth
    ''' <summary>
    ''' トラック情報取得
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="TrackInfo")> _
    Public Class CTrackInfo
        ''' <summary>
        ''' Created with the object and reset in place by SetDefault, so code holding these
        ''' references sees the reset.
        ''' </summary>
        Private myTrackSetting As New Parameter.CTrackSetting()
        Private myTrackCounter As New Parameter.CTrackCounter()
        ''' <summary>
        ''' A new entry starts as NotRegistered; only Copy and the predicates read it, and Equals
        ''' does not compare it.
        ''' </summary>
        Private myEditFlag As EEditFlag

        ' 2007/02/16 追加 追加
        'カウンター情報のクリア実行有無
        Private myExecuteCounterClear As String
        '表示対象かどうか
        Private myIsDisplay As Boolean = True
        '--------------------------------------------------

        ''' <summary>
        ''' パッケージファイルのヘッダー項目名
        ''' </summary>
        ''' <remarks>パッケージファイル出力専用</remarks>
        Private Shared m_PackageDataName As Specialized.StringCollection

        ''' <summary>
        '''  TrackSetting
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrackSetting() As Parameter.CTrackSetting
            Get
                Return (myTrackSetting)
            End Get
            Set(ByVal Value As Parameter.CTrackSetting)
                myTrackSetting = Value
            End Set
        End Property

        ''' <summary>
        '''  TrackCounter
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrackCounter() As Parameter.CTrackCounter
            Get
                Return (myTrackCounter)
            End Get
            Set(ByVal Value As Parameter.CTrackCounter)
                myTrackCounter = Value
            End Set
        End Property

        ''' <summary>
        '''  EditFlag
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>EditFlag – EEditFlag (list)</remarks>
        Public Property EditFlag() As EEditFlag
            Get
                Return (myEditFlag)
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ' 2007/02/16 追加 追加
        '使用まとめて管理 or 使用制限のカウンタークリア実行有無
        ''' <summary value="true:正常">
        ''' カウンタークリア実行状態
        ''' </summary>
        Public Property ExecuteCounterClear() As String
            Get
                Return (myExecuteCounterClear)
            End Get
            Set(ByVal Value As String)
                myExecuteCounterClear = Value
            End Set
        End Property
        ''' <summary>
        ''' IsExecuteCounterClear is a Boolean view of the serialized ExecuteCounterClear string and
        ''' is itself left out of the XML.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsExecuteCounterClear() As Boolean
            Get
                ' CBool accepts "True" or "False" and numeric text; other text throws
                ' InvalidCastException.
                Return (CBool(myExecuteCounterClear))
            End Get
            Set(ByVal Value As Boolean)
                ' The Boolean is stored as the string "True" or "False".
                myExecuteCounterClear = Value
            End Set
        End Property

        ''' <summary>
        ''' Listに表示する情報プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsDisplayValue() As Boolean
            Get
                ' Kept out of the XML but still copied by Copy and reset to True by SetDefault.
                Return (myIsDisplay)
            End Get
            Set(ByVal Value As Boolean)
                myIsDisplay = Value
            End Set
        End Property

        ' 2007/02/16 追加 追加
        '-----------------------------------------------
        ''' <summary>
        '''     コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            myEditFlag = EEditFlag.NotRegistered
            ' The Boolean False converts to the string "False", so the stored value is never
            ' Nothing after construction.
            myExecuteCounterClear = False
        End Sub

        ''' <summary>
        '''     コピーを作成します。
        ''' </summary>
        ''' <returns>CTrackInfo</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTrackInfo
            Dim cloneValue As New CTrackInfo()
            With cloneValue
                .TrackSetting = Me.TrackSetting.Copy()
                .TrackCounter = Me.TrackCounter.Copy()
                .EditFlag = Me.EditFlag()
                ' 2007/02/16 追加 追加
                .ExecuteCounterClear = Me.ExecuteCounterClear()
                ' EditFlag and IsDisplayValue are copied even though Equals ignores them.
                .IsDisplayValue = Me.IsDisplayValue()
                '-----------------------------------------------
            End With
            Return (cloneValue)
        End Function

        ''' <summary>
        '''     対象オブジェクトの値とすべてが一致するか調べます。
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>一致する場合は True を返します。</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTrackInfo) As Boolean

            ' Passing Nothing throws NullReferenceException, as does an ExecuteCounterClear set to
            ' Nothing on this instance.
            With objInfo
                If Me.TrackSetting.Equals(.TrackSetting) = False Then
                    Return (False)
                End If
                If Me.TrackCounter.Equals(.TrackCounter) = False Then
                    Return (False)
                End If

                ' 2007/02/16 追加 追加
                If Me.ExecuteCounterClear.Equals(.ExecuteCounterClear) = False Then
                    Return (False)
                End If
                '-----------------------------------------------

            End With
            Return (True)
        End Function

        ''' <summary>
        '''     プロパティをデフォルトにする
        ''' </summary>
        ''' <remarks>リセット判定用</remarks>
        Public Sub SetDefault()
            ' The existing child objects are reset rather than replaced, unlike Copy, which
            ' assigns new ones.
            myTrackSetting.SetDefault()
            myTrackCounter.SetDefault()

            myEditFlag = EEditFlag.NotRegistered
            myExecuteCounterClear = False
            myIsDisplay = True
        End Sub

        ''' <summary>
        '''  編集欄フラグを入力されている判定
        ''' </summary>
        ''' <returns>False:未入力</returns>
        ''' <remarks></remarks>
        Public Overloads Function IsEntry() As Boolean
            ' Every flag that marks a stored or changed entry counts as entered; NotRegistered and
            ' the error flags do not.
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted, EEditFlag.Registered
                    Return (True)
                Case Else
                    Return (False)
            End Select
        End Function

        ''' <summary>
        '''  編集欄フラグを編集済み判定
        ''' </summary>
        ''' <returns>True:編集済み</returns>
        ''' <remarks></remarks>
        Public Overloads Function IsEdited() As Boolean
            ' Registered counts as entered but not as edited, so an entry loaded unchanged returns
            ' False.
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return (True)
                Case Else
                    Return (False)
            End Select
        End Function

        ''' <summary>
        '''  編集欄フラグをエラー判定
        ''' </summary>
        ''' <returns>True:エラー</returns>
        ''' <remarks></remarks>
        Public Overloads Function IsError() As Boolean
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return (True)
                Case Else
                    Return (False)
            End Select
        End Function

        ''' <summary>
        '''  削除フラグを判定
        ''' </summary>
        ''' <returns>True:削除済み</returns>
        ''' <remarks></remarks>
        Public Function IsDeleted() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Deleted
                    Return (True)
                Case Else
                    Return (False)
            End Select
        End Function

        ''' <summary>
        '''  IsEntry and IsError
        ''' </summary>
        ''' <returns>True:入力済みかエラー中</returns>
        Public Function IsExist() As Boolean
            ' True for Modified, Appended, Deleted, Registered, OnError and OnErrorDuplicate; Or
            ' evaluates both predicates.
            Return (Me.IsEntry Or Me.IsError)
        End Function

        ''' <summary>
        ''' パッケージフォーマットのデータヘッダーを生成する
        ''' </summary>
        ''' <returns>パッケージデータヘッダー</returns>
        ''' <remarks>
        ''' ヘッダーデータ作成専用
        ''' </remarks>
        Public Shared Function GetPackageHeader() As String
            ' The names are joined with a tab between each pair and none after the last, so 16
            ' names give 15 tabs.
            Dim SB As New System.Text.StringBuilder

            For i As Integer = 0 To m_PackageDataName.Count - 2
                SB.Append(m_PackageDataName.Item(i) & vbTab)
            Next
            ' The last name is appended separately; this relies on the collection never being
            ' empty, which the static constructor ensures.
            SB.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))

            Return SB.ToString
        End Function

        ''' <summary>
        ''' パッケージフォーマットのデータ部分を生成する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>
        ''' パッケージファイルのデータ部分を生成する
        ''' </remarks>
        Public Function GetPackageDataRecord() As String
            ' Writes the 16 values in the same order as the header names so each column lines up,
            ' with the TrackNo column taking TrackID.
            Dim SB As New System.Text.StringBuilder

            SB.Append(Me.TrackSetting.TrackID & vbTab)
            SB.Append(Me.TrackSetting.TrackType & vbTab)
            SB.Append(Me.TrackSetting.TrackName & vbTab)
            SB.Append(Me.TrackSetting.TrackInfo & vbTab)
            SB.Append(Me.TrackSetting.TrackPassword & vbTab)

            SB.Append(Me.TrackSetting.TotalPrint.LimitOn & vbTab)
            SB.Append(Me.TrackSetting.TotalPrint.Limit & vbTab)

            SB.Append(Me.TrackSetting.BoxNumberLimit.LimitOn & vbTab)
            SB.Append(Me.TrackSetting.BoxNumberLimit.Limit & vbTab)

            SB.Append(Me.TrackSetting.BwPrint.LimitOn & vbTab)
            SB.Append(Me.TrackSetting.BwPrint.Print & vbTab)
            SB.Append(Me.TrackSetting.BwPrint.Limit & vbTab)

            SB.Append(Me.TrackSetting.ColorPrint.LimitOn & vbTab)
            SB.Append(Me.TrackSetting.ColorPrint.Print & vbTab)
            SB.Append(Me.TrackSetting.ColorPrint.Limit & vbTab)

            ' The last value has no trailing tab, matching the header line.
            SB.Append(Me.TrackSetting.ColorSend.Send)

            Return SB.ToString
        End Function

        ''' <summary>
        ''' 静的コンストラクタ
        ''' </summary>
        ''' <remarks>
        ''' 静的フィールドの初期化用
        ''' </remarks>
        Shared Sub New()
            ' The static constructor runs before the first access to the class, so
            ' GetPackageHeader always sees all 16 names; any column added here needs a matching
            ' value in GetPackageDataRecord.
            m_PackageDataName = New Collections.Specialized.StringCollection
            m_PackageDataName.Add("TrackNo")
            m_PackageDataName.Add("TrackType")
            m_PackageDataName.Add("TrackName")
            m_PackageDataName.Add("TrackInfo")
            m_PackageDataName.Add("TrackPassword")

            m_PackageDataName.Add("TotalPrintLimitOn")
            m_PackageDataName.Add("TotalPrintLimit")

            m_PackageDataName.Add("BoxNumberLimitOn")
            m_PackageDataName.Add("BoxNumberLimit")

            m_PackageDataName.Add("BwPrintLimitOn")
            m_PackageDataName.Add("BwPrintPrint")
            m_PackageDataName.Add("BwPrintLimit")

            m_PackageDataName.Add("ColorPrintLimitOn")
            m_PackageDataName.Add("ColorPrintPrint")
            m_PackageDataName.Add("ColorPrintLimit")

            m_PackageDataName.Add("ColorSend")
        End Sub
    End Class
End Namespace
