' Five Boolean options for abbreviated-entry import, all False on a new instance. Copy returns a
' new instance with the same five values, and SetV3DataObject overwrites all five from the
' AbbrAutoChange section of a v2 library result. Both methods list each field by hand, so adding a
' flag means updating the field, its property, Copy and SetV3DataObject together, or the new flag
' is silently dropped.
Namespace Data.Info.Parameter
    ''' -----------------------------------------------------------------------------
    ''' Project	 : Common_Import_DLL
    ''' Class	 : CAbbrAutoChange
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 短縮インポライン
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' 	2005/7/13	Created
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Public Class CAbbrAutoChange

#Region "メンバー変数"

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' LDAPのメールアドレス抽出設定 - メンバー変数
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	2005/8/10	Created
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Private myNameMaxLength As Boolean
        ''' <summary>
        ''' Each of these fields backs the property with the same name below it and defaults to
        ''' False.
        ''' </summary>
        Private myEmailExtraction As Boolean
        Private myFaxCut As Boolean
        Private myOption1 As Boolean
        Private myOption2 As Boolean

#End Region

#Region "プロパティ"


        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' LDAPのメールアドレス抽出設定 - プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	2005/8/5	Created
        ''' </history>
        ''' <value></value>
        ''' <returns></returns>
        Public Property NameMaxLength() As Boolean
            Get
                ' Returns the stored flag. Nothing in this class derives or checks it.
                Return Me.myNameMaxLength
            End Get
            Set(ByVal Value As Boolean)
                ' Stored as given, with no side effects.
                Me.myNameMaxLength = Value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' LDAPのメールアドレス抽出設定 - プロパティ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	2005/8/5	Created
        ''' </history>
        ''' <value></value>
        ''' <returns></returns>
        Public Property EmailExtraction() As Boolean
            Get
                ' Returns the stored flag, False until it is assigned.
                Return Me.myEmailExtraction
            End Get
            Set(ByVal Value As Boolean)
                ' Stored as given. Copy and SetV3DataObject go through this setter.
                Me.myEmailExtraction = Value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' FAX抽出方法設定 TEL番号からFAX番号が抽出できない場合にFAX番号を設定し、<BR/>
        ''' インポートデータが保存できるように変更します。<BR></BR>
        ''' TEL番号が異なっている場合の措置オプションを選択して下さい。-- FaxCut <BR></BR>
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	2005/8/5	Created
        ''' </history>
        ''' <value></value>
        ''' <returns></returns>
        Public Property FaxCut() As Boolean
            Get
                ' Returns the stored flag, False until it is assigned.
                Return Me.myFaxCut
            End Get
            Set(ByVal Value As Boolean)
                ' Stored as given, with no validation against the other flags.
                Me.myFaxCut = Value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' インポート項目：短縮名重複時Option1プロパティー
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	2005/8/5	Created
        ''' </history>
        ''' <value></value>
        ''' <returns></returns>
        Public Property Option1() As Boolean
            Get
                ' Returns the stored flag, False on a new instance.
                Return Me.myOption1
            End Get
            Set(ByVal Value As Boolean)
                ' Stored independently of Option2. Nothing here prevents both options from being
                ' True at once.
                Me.myOption1 = Value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' インポート項目：短縮名重複時Option2プロパティー
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	2005/8/5	Created
        ''' </history>
        ''' <value></value>
        ''' <returns></returns>
        Public Property Option2() As Boolean
            Get
                ' Returns the stored flag, False on a new instance.
                Return Me.myOption2
            End Get
            Set(ByVal Value As Boolean)
                ' Stored as given, with no side effects.
                Me.myOption2 = Value
            End Set
        End Property

#End Region

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' インスタンス作成
        ''' </summary>
        ''' <remarks></remarks>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	24/12/2014	Created
        ''' </history>
        ''' <returns></returns>
        Friend Function Copy() As CAbbrAutoChange
            ' All five fields are Booleans, so this copy shares no state with the source and later
            ' changes to either side do not affect the other.
            Copy = New CAbbrAutoChange
            With Copy
                ' Every field is carried over. A field left out here would come back False in the
                ' copy.
                .NameMaxLength = Me.NameMaxLength
                .EmailExtraction = Me.EmailExtraction
                .FaxCut = Me.FaxCut
                .Option1 = Me.Option1
                .Option2 = Me.Option2
            End With
        End Function

        '機能別追加 UserID連携 2015/01/09 START
        ''' <summary>
        ''' V2データオブジェクト設定処理
        ''' </summary>
        ''' <param name="objResult">結果情報クラス</param>
        ''' <remarks></remarks>
        Friend Sub SetV3DataObject(ByVal objResult As v2.Library.FileImportLib.Data.CResult)

            ' This reads the v2 result's AbbrAutoChange sub-object. If that sub-object is Nothing,
            ' the first member access in the block throws a NullReferenceException.
            With objResult.AbbrAutoChange
                'パラメータオブジェクトから取得
                Me.NameMaxLength = .NameMaxLength
                ' The assignments are independent of each other, so their order carries no
                ' meaning.
                Me.EmailExtraction = .EmailExtraction
                Me.FaxCut = .FaxCut
                Me.Option1 = .Option1
                ' All five flags are overwritten, so no value set on this instance before the call
                ' survives it.
                Me.Option2 = .Option2
            End With

        End Sub
        '機能別追加 UserID連携 2015/01/09 END

    End Class

End Namespace
