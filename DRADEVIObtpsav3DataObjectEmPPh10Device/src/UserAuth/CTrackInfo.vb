' Represents one department entry for user authentication: ID, name, password, a TrackInfo string,
' four limit and print sub-objects, a counter-clear setting and an edit state. Several predicates
' read EditFlag to classify the entry as registered, edited, deleted or in error, and
' CTrackInfoCollection scans or counts those answers across its items. Copy copies the sub-objects
' through their own Copy, Equals compares content but not EditFlag, and SetDefault resets the
' entry in place to the same values a new instance starts with. ExecuteCounterClear is kept as
' "On"/"Off" text for XML, with IsExecuteCounterClear as a Boolean view left out of serialization.
Imports DRADEVIO.bt.psa.v3.DataObjectEmPPh10.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectEmPPh10.Device.UserAuth.Parameter

Namespace UserAuth
    ''' <summary>
    ''' DataObjectEmPPh10.Device.UserAuth.CTrackInfo
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectEmPPh10.Device.UserAuth")> _
    Public Class CTrackInfo

        ''' <summary>
        ''' Nothing is done here because the field initializers set every value, and those values
        ''' are the ones SetDefault restores.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 部門情報    ID
        ''' </summary>
        Public Property ID() As String
            Get
                Return myID
            End Get
            Set(ByVal Value As String)
                myID = Value
            End Set
        End Property

        ''' <summary>
        ''' 部門情報    Name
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
        ''' 部門情報    Password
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
        ''' 部門情報    TrackInfo
        ''' </summary>
        Public Property TrackInfo() As String
            Get
                Return myTrackInfo
            End Get
            Set(ByVal Value As String)
                myTrackInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' 部門情報    FunctionLimit
        ''' </summary>
        Public Property FunctionLimit() As CFunctionLimit
            Get
                Return myFunctionLimit
            End Get
            Set(ByVal Value As CFunctionLimit)
                ' Assigning Nothing to this or the other three sub-object properties makes Copy,
                ' Equals and SetDefault throw, since they call members of each sub-object
                ' directly.
                myFunctionLimit = Value
            End Set
        End Property

        ''' <summary>
        ''' 部門情報    TotalPrint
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
        ''' 部門情報    BwPrint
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
        ''' 部門情報    ColorPrint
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
        ''' 部門情報    ExecuteCounterClear
        ''' </summary>
        Public Property ExecuteCounterClear() As String
            Get
                Return myExecuteCounterClear
            End Get
            Set(ByVal Value As String)
                ' Any text is accepted here. Through IsExecuteCounterClear, "On" and "TonerSave"
                ' read as True and anything else as False.
                myExecuteCounterClear = Value
            End Set
        End Property

        ''' <summary>
        ''' 部門情報    EditFlag
        ''' </summary>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' 部門情報    ID
        ''' </summary>
        Private myID As String = ""

        ''' <summary>
        ''' 部門情報    Name
        ''' </summary>
        Private myName As String = ""

        ''' <summary>
        ''' 部門情報    Password
        ''' </summary>
        Private myPassword As String = ""

        ''' <summary>
        ''' 部門情報    TrackInfo
        ''' </summary>
        Private myTrackInfo As String = ""

        ''' <summary>
        ''' 部門情報    FunctionLimitClass
        ''' </summary>
        Private myFunctionLimit As New CFunctionLimit()

        ''' <summary>
        ''' 部門情報    TotalPrintClass
        ''' </summary>
        Private myTotalPrint As New CTotalPrint()

        ''' <summary>
        ''' 部門情報    BwPrintClass
        ''' </summary>
        Private myBwPrint As New CBwPrint()

        ''' <summary>
        ''' 部門情報    ColorPrintClass
        ''' </summary>
        Private myColorPrint As New CColorPrint()

        ''' <summary>
        ''' 部門情報    ExecuteCounterClear
        ''' </summary>
        Private myExecuteCounterClear As String = "Off"

        ''' <summary>
        ''' 部門情報    EditFlag
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered


        ''' <summary>
        ''' コピーを返します
        ''' </summary>
        ''' <remarks>新しいオブジェクトが作成されます。コピーするだけです。</remarks>
        Public Function Copy() As CTrackInfo
            ' Strings and EditFlag are copied as values. The four sub-objects come from their own
            ' Copy methods rather than being shared with this entry.
            Dim obj As New CTrackInfo()
            With obj
                .ID = Me.ID
                .Name = Me.Name
                .Password = Me.Password
                .TrackInfo = Me.TrackInfo

                .FunctionLimit = Me.FunctionLimit.Copy()
                .TotalPrint = Me.TotalPrint.Copy()
                .BwPrint = Me.BwPrint.Copy()
                .ColorPrint = Me.ColorPrint.Copy()
                .ExecuteCounterClear = Me.ExecuteCounterClear
                ' EditFlag carries over, so a copy of a Modified entry is still Modified.
                .EditFlag = Me.EditFlag

            End With
            Return obj
        End Function


        ''' <summary>
        ''' このオブジェクトと、指定されたオブジェクトが等しいかを返します
        ''' </summary>
        ''' <param name="objInfo">比較する情報</param>
        ''' <returns>内容が一致していれば true, 一致しなければ false が返ります。</returns>
        Overloads Function Equals(ByVal objInfo As CTrackInfo) As Boolean
            ' objInfo must not be Nothing. EditFlag is not compared, so a Registered entry and a
            ' copy later marked Modified still compare equal if their data matches.
            With objInfo
                If Not Me.ID.Equals(.ID) Then Return False
                If Not Me.Name.Equals(.Name) Then Return False
                If Not Me.Password.Equals(.Password) Then Return False
                If Not Me.TrackInfo.Equals(.TrackInfo) Then Return False
                If Not Me.FunctionLimit.Equals(.FunctionLimit) Then Return False
                If Not Me.TotalPrint.Equals(.TotalPrint) Then Return False
                If Not Me.BwPrint.Equals(.BwPrint) Then Return False
                If Not Me.ColorPrint.Equals(.ColorPrint) Then Return False
                If Not Me.ExecuteCounterClear.Equals(.ExecuteCounterClear) Then Return False

            End With
            Return True
        End Function


        ''' <summary>
        ''' オブジェクトの初期化を行います
        ''' </summary>
        Public Sub SetDefault()
            ' Resets values in place rather than creating new objects, so references that other
            ' code holds to the sub-objects stay attached to this entry.
            myID = ""

            myName = ""
            myPassword = ""
            myTrackInfo = ""
            myFunctionLimit.SetDefault()
            myTotalPrint.SetDefault()
            myBwPrint.SetDefault()
            myColorPrint.SetDefault()
            myExecuteCounterClear = "Off"

            ' Back at NotRegistered, IsEntry, IsEdited, IsError and IsExist all return False.
            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
        End Sub

        ''' <summary>
        ''' 登録済み、またはユーザーによる新規追加・編集・削除を行った場合に true を返します
        ''' </summary>
        Public Function IsEntry() As Boolean
            ' True for the three change states and Registered. NotRegistered, OnError and
            ' OnErrorDuplicate give False.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted, _
                    CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 編集が行われた場合 true を返します
        ''' </summary>
        Public Function IsEdited() As Boolean
            ' Same as IsEntry without Registered: an entry that is only registered does not count
            ' as edited.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' エラー状態を含む場合に true を返します
        ''' </summary>
        ''' <returns>エラー状態を示す状態ならば true、通常の状態ならば false </returns>
        Public Function IsError() As Boolean
            ' Only the two error states count. An entry in error is therefore neither an entry nor
            ' edited by the other predicates.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 削除済み情報である場合に true を返す
        ''' </summary>
        Public Function IsDeleted() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' IsEntry と IsError が返す状態のどちらかであれば true を返します
        ''' </summary>
        Public Function IsExist() As Boolean
            ' Or evaluates both calls. The result is True for every EEditFlag value except
            ' NotRegistered, including Deleted and both error states.
            Return IsEntry() Or IsError()
        End Function

        ''' <summary>
        ''' 更新情報を含むなら true を返す
        ''' </summary>
        Public Function IsUpdated() As Boolean
            ' Narrower than IsEdited: Appended and Deleted return False here.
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
                ' Reads through CUtil.FromOnOff, so stored "TonerSave" reads True and unrecognised
                ' text reads False.
                Return CUtil.FromOnOff(myExecuteCounterClear)
            End Get
            Set(ByVal Value As Boolean)
                ' Writes only "On" or "Off" through CUtil.ToOnOff. For example, setting True and
                ' then reading ExecuteCounterClear gives "On".
                myExecuteCounterClear = CUtil.ToOnOff(Value)
            End Set
        End Property

    End Class
End Namespace
