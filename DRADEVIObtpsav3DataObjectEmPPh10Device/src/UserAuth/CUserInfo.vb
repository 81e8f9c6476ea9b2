' Holds one user entry of a device's user authentication data: identity and password strings, an
' address, a track ID and name, four nested limit and count objects, an On/Off counter-clear
' string and an edit flag. Fields start at the defaults that SetDefault restores, so a new
' instance and a reset one hold the same values. Copy and Equals walk the same fields and hand the
' nested objects to their own Copy and Equals. The Is* predicates sort the edit flag's values into
' groups that CUserInfoCollection uses to count and test its entries.
Imports DRADEVIO.bt.psa.v3.DataObjectEmPPh10.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectEmPPh10.Device.UserAuth.Parameter

Namespace UserAuth
    ''' <summary>
    ''' DataObjectEmPPh10.Device.UserAuth.CUserInfo
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectEmPPh10.Device.UserAuth")> _
    Public Class CUserInfo

        ''' <summary>
        ''' Public and parameterless, as XmlSerializer needs. The field initializers give TrackID
        ''' "0", ExecuteCounterClear "Off", EditFlag NotRegistered, fresh nested objects and empty
        ''' strings for the rest.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' ユーザー情報    ID
        ''' </summary>
        Public Property ID() As String
            Get
                Return myID
            End Get
            Set(ByVal Value As String)
                ' Stored as given. Equals calls String.Equals on this instance's value, so setting
                ' Nothing here makes Equals throw NullReferenceException; the same holds for the
                ' other string properties.
                myID = Value
            End Set
        End Property

        ''' <summary>
        ''' ユーザー情報    Name
        ''' </summary>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        ''' <summary>
        ''' ユーザー情報    Password
        ''' </summary>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property

        ''' <summary>
        ''' ユーザー情報    Address
        ''' </summary>
        Public Property Address() As String
            Get
                Return myAddress
            End Get
            Set(ByVal Value As String)
                myAddress = Value
            End Set
        End Property

        ''' <summary>
        ''' ユーザー情報    TrackID
        ''' </summary>
        ''' <remarks>ID 番号を示す文字列。</remarks>
        Public Property TrackID() As String
            Get
                Return myTrackID
            End Get
            Set(ByVal Value As String)
                ' A TrackID of "0" (TrackID_Default) is what new and reset entries hold.
                myTrackID = Value
            End Set
        End Property

        ''' <summary>
        ''' ユーザー情報    TrackName
        ''' </summary>
        ''' <remarks>TrackID のデバイス上での名称。</remarks>
        Public Property TrackName() As String
            Get
                Return myTrackName
            End Get
            Set(ByVal Value As String)
                myTrackName = Value
            End Set
        End Property

        ''' <summary>
        ''' ユーザー情報    FunctionLimit
        ''' </summary>
        Public Property FunctionLimit() As CFunctionLimit
            Get
                Return myFunctionLimit
            End Get
            Set(ByVal Value As CFunctionLimit)
                ' The reference is stored, not copied. Copy, Equals and SetDefault call methods on
                ' this object, so it must not be Nothing, and an object assigned from another
                ' entry stays shared with that entry.
                myFunctionLimit = Value
            End Set
        End Property

        ''' <summary>
        ''' ユーザー情報    TotalPrint
        ''' </summary>
        Public Property TotalPrint() As CTotalPrint
            Get
                Return myTotalPrint
            End Get
            Set(ByVal Value As CTotalPrint)
                myTotalPrint = Value
            End Set
        End Property

        ''' <summary>
        ''' ユーザー情報    FunctionBwPrintLimit
        ''' </summary>
        Public Property BwPrint() As CBwPrint
            Get
                Return myBwPrint
            End Get
            Set(ByVal Value As CBwPrint)
                myBwPrint = Value
            End Set
        End Property

        ''' <summary>
        ''' ユーザー情報    FunctionColorPrintLimit
        ''' </summary>
        Public Property ColorPrint() As CColorPrint
            Get
                Return myColorPrint
            End Get
            Set(ByVal Value As CColorPrint)
                myColorPrint = Value
            End Set
        End Property

        ''' <summary>
        ''' ユーザー情報    ExecuteCounterClear
        ''' </summary>
        Public Property ExecuteCounterClear() As String
            Get
                Return myExecuteCounterClear
            End Get
            Set(ByVal Value As String)
                myExecuteCounterClear = Value
            End Set
        End Property

        ''' <summary>
        ''' ユーザー情報    EditFlag
        ''' </summary>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                ' Changing this flag moves the entry between the groups tested by IsEntry,
                ' IsEdited, IsError, IsDeleted and IsUpdated; Equals does not look at it.
                myEditFlag = Value
            End Set
        End Property
        ''' <summary>
        ''' デフォルトID
        ''' </summary>
        ''' <remarks>デバイスの初期値無効値</remarks>
        Public Const TrackID_Default As String = "0"

        ''' <summary>
        ''' ユーザー情報    ID
        ''' </summary>
        Private myID As String = ""

        ''' <summary>
        ''' ユーザー情報    Name
        ''' </summary>
        Private myName As String = ""

        ''' <summary>
        ''' ユーザー情報    Password
        ''' </summary>
        Private myPassword As String = ""

        ''' <summary>
        ''' ユーザー情報    Address
        ''' </summary>
        Private myAddress As String = ""

        ''' <summary>
        ''' ユーザー情報    TrackID
        ''' </summary>
        ''' <remarks>ID 番号を示す文字列。</remarks>
        Private myTrackID As String = TrackID_Default

        ''' <summary>
        ''' ユーザー情報    TrackName
        ''' </summary>
        ''' <remarks>TrackID のデバイス上での名称。</remarks>
        Private myTrackName As String = ""

        ''' <summary>
        ''' ユーザー情報    FunctionLimitClass
        ''' </summary>
        Private myFunctionLimit As New CFunctionLimit()

        ''' <summary>
        ''' ユーザー情報    TotalPrintClass
        ''' </summary>
        Private myTotalPrint As New CTotalPrint()

        ''' <summary>
        ''' ユーザー情報    BwPrintClass
        ''' </summary>
        Private myBwPrint As New CBwPrint()

        ''' <summary>
        ''' ユーザー情報    ColorPrintClass
        ''' </summary>
        Private myColorPrint As New CColorPrint()

        ''' <summary>
        ''' ユーザー情報    ExecuteCounterClear
        ''' </summary>
        Private myExecuteCounterClear As String = "Off"

        ''' <summary>
        ''' ユーザー情報    EditFlag
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered


        ''' <summary>
        ''' コピーを返します
        ''' </summary>
        ''' <remarks>新しいオブジェクトが作成されます。コピーするだけです。</remarks>
        Public Function Copy() As CUserInfo
            ' Deep copy: the new instance first gets its initializer defaults, then every stored
            ' property is overwritten, so none of those defaults survive.
            Dim obj As New CUserInfo()
            With obj
                .ID = Me.ID
                .Name = Me.Name
                .Password = Me.Password
                .Address = Me.Address
                .TrackID = Me.TrackID
                .TrackName = Me.TrackName

                ' Nested objects go through their own Copy so that editing a limit on the copy
                ' leaves this entry unchanged. Strings need no such step because .NET strings are
                ' immutable.
                .FunctionLimit = Me.FunctionLimit.Copy()
                .TotalPrint = Me.TotalPrint.Copy()
                .BwPrint = Me.BwPrint.Copy()
                .ColorPrint = Me.ColorPrint.Copy()
                .ExecuteCounterClear = Me.ExecuteCounterClear
                ' The edit flag is carried over, so a copy of a Modified entry is still Modified
                ' and counts as edited.
                .EditFlag = Me.EditFlag

            End With
            Return obj
        End Function


        ''' <summary>
        ''' このオブジェクトと、指定されたオブジェクトが等しいかを返します
        ''' </summary>
        ''' <param name="objInfo">比較する情報</param>
        ''' <returns>内容が一致していれば true, 一致しなければ false が返ります。</returns>
        Overloads Function Equals(ByVal objInfo As CUserInfo) As Boolean
            ' objInfo must not be Nothing, because reading .ID through the With block throws
            ' NullReferenceException. The first differing field returns False at once.
            With objInfo
                ' String.Equals(String) is ordinal and case-sensitive, so an ID of "abc" does not
                ' match "ABC".
                If Not Me.ID.Equals(.ID) Then Return False
                If Not Me.Name.Equals(.Name) Then Return False
                If Not Me.Password.Equals(.Password) Then Return False
                If Not Me.Address.Equals(.Address) Then Return False
                If Not Me.TrackID.Equals(.TrackID) Then Return False
                If Not Me.TrackName.Equals(.TrackName) Then Return False

                If Not Me.FunctionLimit.Equals(.FunctionLimit) Then Return False

                If Not Me.TotalPrint.Equals(.TotalPrint) Then Return False
                If Not Me.BwPrint.Equals(.BwPrint) Then Return False
                If Not Me.ColorPrint.Equals(.ColorPrint) Then Return False
                ' EditFlag is not compared, so a Registered entry and a Modified entry with the
                ' same data are equal.
                If Not Me.ExecuteCounterClear.Equals(.ExecuteCounterClear) Then Return False

            End With
            Return True
        End Function


        ''' <summary>
        ''' オブジェクトの初期化を行います
        ''' </summary>
        Public Sub SetDefault()
            ' Resets in place: the four nested objects keep their identity and are reset through
            ' their own SetDefault, so code holding one of them sees the reset.
            myID = ""

            myName = ""
            myPassword = ""
            myAddress = ""
            myTrackID = TrackID_Default

            myTrackName = ""
            myFunctionLimit.SetDefault()
            myTotalPrint.SetDefault()
            myBwPrint.SetDefault()
            myColorPrint.SetDefault()
            myExecuteCounterClear = "Off"

            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
        End Sub

        ''' <summary>
        ''' 源泉などに登録され、登録されたと確認したか、ユーザーによる新規追加を行った場合に true を返します
        ''' </summary>
        Public Function IsEntry() As Boolean
            ' Modified, Appended, Deleted and Registered count as entries. NotRegistered, OnError,
            ' OnErrorDuplicate and every other value fall to Case Else and give False.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted, _
                    CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 編集脳が行われた場合 true を返します
        ''' </summary>
        Public Function IsEdited() As Boolean
            ' Same as IsEntry minus Registered, so a Registered entry is an entry but not edited.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' データベースとの不整合を含む場合に true を返します
        ''' </summary>
        ''' <returns>エラー状態を示す状態ならば true、通常の状態ならば false </returns>
        Public Function IsError() As Boolean
            ' Only the two error flags. This group shares no value with IsEntry, so an entry is
            ' never both.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' データベースとの不整合を含む場合 または、 源泉などに登録され、
        ''' 登録されたと確認したに登録されたと確認したか、ユーザーによる
        ''' 新規追加を行った場合に true を返します
        ''' </summary>
        ''' <remarks>IsEntry と IsError が返す状態のどちらかであればよい場合に利用します。</remarks>
        Public Function IsExist() As Boolean
            ' Or evaluates both calls, which only costs a second read of myEditFlag. Because the
            ' two groups are disjoint, True covers exactly six flag values: four entry flags and
            ' two error flags.
            Return IsEntry() Or IsError()
        End Function

        ''' <summary>
        ''' 削除済み情報である(デバイスに登録する際に削除の指示をだせばよい)場合に true を返す
        ''' </summary>
        Public Function IsDeleted() As Boolean
            ' A Deleted entry still counts for IsEntry and IsEdited, so code that must skip
            ' deletions has to test this separately.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 更新情報を含むなら true を返す
        ''' </summary>
        Public Function IsUpdated() As Boolean
            ' Only Modified; an Appended or Deleted entry is edited but not updated.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' IsExecuteCounterClear プロパティ
        ''' </summary>
        ''' <remarks>内部的には myExecuteCounterClear が操作されます</remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsExecuteCounterClear() As Boolean
            Get
                ' Reads the stored On/Off string through CUtil.FromOnOff. XmlIgnore keeps this
                ' Boolean view out of XML, so only ExecuteCounterClear is written.
                Return CUtil.FromOnOff(myExecuteCounterClear)
            End Get
            Set(ByVal Value As Boolean)
                ' Writes through to myExecuteCounterClear, so the ExecuteCounterClear string
                ' property changes with it, and that string is what Equals and Copy see.
                myExecuteCounterClear = CUtil.ToOnOff(Value)
            End Set
        End Property



    End Class
End Namespace
