' Holds XML-serializable data objects for device user authentication: a middle-server block made
' of a language, a list of server controls and a screen description, plus track records that carry
' an edit state. Field initializers create every child object, so Copy and Equals can walk the
' children without null checks. Each Copy builds a new object and calls the children's own Copy,
' so no child object is shared. Each typed Equals compares the same children in a fixed order and
' stops at the first difference. CTrackInfo also writes its settings as one tab-separated record
' whose columns follow its static header list, and CTrackInfoCollection adds lookups, summaries
' over its items' EditFlag values, and the ICopyPastable members that return Copy as Clone.
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter

Namespace UserAuth

    ''' <summary>
    ''' XmlSerializer uses this type name and namespace for the element, so changing them changes
    ''' the XML that existing data must match.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV63.Device.UserAuth")> _
    Public Class CMiddleServerInf

        ''' <summary>
        ''' Starts as "" so that Equals can call Language.Equals directly; if a caller assigns
        ''' Nothing, Equals throws NullReferenceException.
        ''' </summary>
        Private myLanguage As String = ""

        ''' <summary>
        ''' Created here so that Copy and Equals always find an object; if Nothing is assigned
        ''' through the property, both of those methods throw NullReferenceException.
        ''' </summary>
        Private myMiddleServerList As New CMiddleServerList
        Private myScreenInf As New CScreenInf
        ''' <summary>
        ''' Language
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Language() As String
            Get
                Return Me.myLanguage
            End Get
            Set(ByVal value As String)
                Me.myLanguage = value
            End Set
        End Property


        ''' <summary>
        ''' MiddleServerList
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MiddleServerList() As CMiddleServerList
            Get
                Return Me.myMiddleServerList
            End Get
            Set(ByVal value As CMiddleServerList)
                Me.myMiddleServerList = value
            End Set
        End Property

        ''' <summary>
        ''' ScreenInf
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ScreenInf() As CScreenInf
            Get
                Return Me.myScreenInf
            End Get
            Set(ByVal value As CScreenInf)
                Me.myScreenInf = value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer needs this public parameterless constructor; all defaults come from the
        ''' field initializers.
        ''' </summary>
        Public Sub New()


        End Sub

        ''' <summary>
        '''  コピー処理を行います。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CMiddleServerInf
            ' Builds a deep copy: Language is an immutable string and can be shared, and both
            ' children are copied through their own Copy.
            Dim objInfo As New CMiddleServerInf

            With objInfo

                .Language = Me.Language
                ' The list's Copy copies each element, so the clone can be edited without changing
                ' this instance's servers.
                .MiddleServerList = Me.MiddleServerList.Copy()
                .ScreenInf = Me.ScreenInf.Copy()

            End With

            Return objInfo
        End Function


        ''' <summary>
        ''' 渡された情報がインスタンスと等しいかを返します
        ''' </summary>
        ''' <remarks></remarks>
        Public Shadows Function Equals(ByVal objInfo As CMiddleServerInf) As Boolean


            ' A Nothing argument throws NullReferenceException at the first member read, while
            ' CMiddleServerList.Equals returns False for Nothing.
            With objInfo

                ' MiddleServerInf情報
                If Me.Language.Equals(.Language) = False Then Return False
                ' Shadows hides the inherited Equals by name, so calls made through a
                ' CMiddleServerInf reference bind here, while calls made through Object use
                ' reference equality.
                If Me.MiddleServerList.Equals(.MiddleServerList) = False Then Return False
                If Me.ScreenInf.Equals(.ScreenInf) = False Then Return False



            End With

            Return True
        End Function

    End Class

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV63.Device.UserAuth")> _
    Public Class CMiddleServerList

        Inherits CollectionBase

        ''' <summary>
        ''' Typed indexer over CollectionBase.List; an index outside 0 to Count-1 raises
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CMiddleServerControl
            Get
                Return CType(List(index), DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CMiddleServerControl)
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CMiddleServerControl)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the new element's index; CollectionBase rejects Nothing with
        ''' ArgumentNullException, so the list never holds Nothing elements for Copy or Equals to
        ''' hit.
        ''' </summary>
        Public Function Add(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CMiddleServerControl) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove match with the element's Equals(Object), not with the typed
        ''' comparison that this class's Equals uses.
        ''' </summary>
        Public Function IndexOf(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CMiddleServerControl) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CMiddleServerControl)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CMiddleServerControl)
            ' CollectionBase.Remove raises ArgumentException when the value is not in the list.
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CMiddleServerControl) As Boolean
            Return (List.Contains(value))
        End Function

        Public Sub New()


        End Sub

        ''' <summary>
        ''' コピー処理を行います。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CMiddleServerList

            Dim Info As New CMiddleServerList

            ' With Count 0 the loop does not run, and an empty list is returned.
            For index As Integer = 0 To Me.Count - 1

                Info.Add(Me.Item(index).Copy)

            Next

            Return Info

        End Function


        ''' <summary>
        ''' 渡された情報がインスタンスと等しいかを返します
        ''' </summary>
        ''' <remarks></remarks>
        Public Shadows Function Equals(ByVal objInfo As CMiddleServerList) As Boolean
            ' Nothing or a different Count gives False; elements are then compared pairwise by
            ' index, so the same servers in a different order are not equal.
            If objInfo Is Nothing Then Return False

            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To Me.Count - 1

                ' Calls Equals on the argument's element with this list's element, so the result
                ' depends on that element type's Equals.
                If objInfo(i).Equals(Me(i)) = False Then Return False

            Next


            Return True
        End Function

    End Class

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV63.Device.UserAuth")> _
    Public Class CScreenInf

        ''' <summary>
        ''' String fields start as "" so Equals can call them directly; only a Nothing assignment
        ''' makes Equals throw.
        ''' </summary>
        Private myID As String = ""
        Private myMessage As String = ""
        Private myType As String = ""

        Private myLinkButtonList As New CLinkButtonList
        Private myAutheintication As New CMiddleServerAuthentication

        ''' <summary>
        '''  ID
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ID() As String

            Get
                Return Me.myID
            End Get
            Set(ByVal value As String)
                Me.myID = value
            End Set
        End Property

        ''' <summary>
        ''' Message
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Message() As String
            Get
                Return Me.myMessage
            End Get
            Set(ByVal value As String)
                Me.myMessage = value
            End Set
        End Property

        ''' <summary>
        ''' Type
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal value As String)
                Me.myType = value
            End Set
        End Property

        ''' <summary>
        ''' LinkButtonList
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LinkButtonList() As CLinkButtonList

            Get
                Return Me.myLinkButtonList
            End Get
            Set(ByVal value As CLinkButtonList)
                Me.myLinkButtonList = value
            End Set
        End Property

        ''' <summary>
        ''' Autheintication
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Autheintication() As CMiddleServerAuthentication
            Get
                Return Me.myAutheintication
            End Get
            Set(ByVal value As CMiddleServerAuthentication)
                Me.myAutheintication = value
            End Set
        End Property

        Public Sub New()


        End Sub

        ''' <summary>
        '''  コピー処理を行います。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CScreenInf
            ' The three strings are shared because they are immutable; the link list and the
            ' authentication object are copied through their own Copy.
            Dim objInfo As New CScreenInf

            With objInfo

                .ID = Me.ID
                .Message = Me.Message
                .Type = Me.Type
                .LinkButtonList = Me.LinkButtonList.Copy()
                .Autheintication = Me.Autheintication.Copy()

            End With

            Return objInfo
        End Function


        ''' <summary>
        ''' 渡された情報がインスタンスと等しいかを返します
        ''' </summary>
        ''' <remarks></remarks>
        Public Shadows Function Equals(ByVal objInfo As CScreenInf) As Boolean


            ' A Nothing argument throws NullReferenceException here; the fields are compared in
            ' declaration order and the first difference returns False.
            With objInfo

                ' ScreenInf情報
                If Me.ID.Equals(.ID) = False Then Return False
                If Me.Message.Equals(.Message) = False Then Return False
                If Me.Type.Equals(.Type) = False Then Return False
                If Me.LinkButtonList.Equals(.LinkButtonList) = False Then Return False
                If Me.Autheintication.Equals(.Autheintication) = False Then Return False


            End With

            Return True
        End Function

    End Class

    ''' <summary>
    ''' Only a type name is given here, unlike the other classes in this file, which also set a
    ''' namespace.
    ''' </summary>
    <System.Xml.Serialization.XmlType("TrackInfo")> _
    Public Class CTrackInfo

        Private myTrackSetting As New CTrackSetting
        Private myTrackCounter As New CTrackCounter
        ''' <summary>
        ''' With NotRegistered, IsEntry, IsEdited, IsError and IsExist all return False.
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered
        ''' <summary>
        ''' Holds Boolean text: assigning False stores "False", and IsExecuteCounterClear converts
        ''' the text back with CBool. Only this text form is serialized.
        ''' </summary>
        Private myExecuteCounterClear As String = False
        ''' <summary>
        ''' Reached only through IsDisplayValue, which is XmlIgnore, so deserialized items start at
        ''' True.
        ''' </summary>
        Private myIsDisplay As Boolean = True

        ''' <summary>
        ''' TrackSetting
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrackSetting() As CTrackSetting
            Get
                Return Me.myTrackSetting
            End Get
            Set(ByVal value As CTrackSetting)
                Me.myTrackSetting = value
            End Set
        End Property

        ''' <summary>
        ''' TrackCounter
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrackCounter() As CTrackCounter
            Get
                Return Me.myTrackCounter
            End Get
            Set(ByVal value As CTrackCounter)
                Me.myTrackCounter = value
            End Set
        End Property

        ''' <summary>
        ''' EditFlag
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EditFlag() As EEditFlag
            Get
                Return Me.myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                Me.myEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' ExecuteCounterClear
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ExecuteCounterClear() As String
            Get
                Return Me.myExecuteCounterClear
            End Get
            Set(ByVal value As String)
                Me.myExecuteCounterClear = value
            End Set
        End Property

        Public Sub New()

        End Sub

        ''Trackオブジェクトの情報を複製します
        Public Function Copy() As CTrackInfo
            ' Copies the two children through their own Copy and the three scalar states by value,
            ' so the clone is independent of the original.
            Dim info As New CTrackInfo
            With info

                .TrackSetting = Me.TrackSetting.Copy
                .TrackCounter = Me.TrackCounter.Copy
                .EditFlag = Me.EditFlag
                .ExecuteCounterClear = Me.ExecuteCounterClear
                .IsDisplayValue = Me.IsDisplayValue


            End With

            Return info
        End Function

        ''' <summary>
        ''' 渡された情報がインスタンスと等しいかを返します
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTrackInfo) As Boolean
            ' Compares only TrackSetting, TrackCounter and the ExecuteCounterClear text; EditFlag
            ' and IsDisplayValue are ignored, so a Modified item equals an unedited copy with the
            ' same settings. A Nothing argument throws.
            With objInfo

                ' CTrackInfo情報
                If Me.TrackSetting.Equals(.TrackSetting) = False Then Return False
                If Me.TrackCounter.Equals(.TrackCounter) = False Then Return False
                ' The check is ordinal on the stored text, so "True" and "true" differ even though
                ' CBool reads both as True.
                If Me.ExecuteCounterClear.Equals(.ExecuteCounterClear) = False Then Return False

            End With

            Return True
        End Function

        ''Trackオブジェクトの情報を初期状態にします
        Public Sub SetDefault()
            ' Keeps the same child objects and resets them with their own SetDefault, so any
            ' outside references to them stay attached.
            myTrackSetting.SetDefault()
            myTrackCounter.SetDefault()
            myEditFlag = EEditFlag.NotRegistered
            ' Stores the text "False", the same value the field initializer gives.
            myExecuteCounterClear = False
            myIsDisplay = True
        End Sub

        'エントリーされている状態を返します
        Public Function IsEntry() As Boolean
            ' Registered and the three edit states count as entries; any other flag, including
            ' NotRegistered, OnError and OnErrorDuplicate, gives False.
            Select Case myEditFlag
                Case EEditFlag.Modified, _
                     EEditFlag.Appended, _
                     EEditFlag.Deleted, _
                     EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        '編集されている状態を返します
        Public Function IsEdited() As Boolean
            ' Same as IsEntry but without Registered, so an item that is registered and unchanged
            ' is not edited.
            Select Case myEditFlag
                Case EEditFlag.Modified, _
                     EEditFlag.Appended, _
                     EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        'エラーのある状態を返します
        Public Function IsError() As Boolean
            ' OnError and OnErrorDuplicate are the only error states.
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        '削除されている状態を返します
        Public Function IsDeleted() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsExist() As Boolean
            ' True for any entry state or error state; Or evaluates both checks, which is harmless
            ' because both only read myEditFlag.
            Return Me.IsEntry() Or Me.IsError()
        End Function

        ''' <summary>
        ''' カウンタクリア実行状態の情報を取得または設定します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsExecuteCounterClear() As Boolean
            Get
                ' CBool reads "True" or "False" in any case and numeric text (non-zero is True);
                ' any other text raises InvalidCastException.
                Return CBool(Me.myExecuteCounterClear)
            End Get
            Set(ByVal value As Boolean)
                ' The implicit Boolean-to-String conversion stores "True" or "False", which the
                ' getter reads back.
                Me.myExecuteCounterClear = value
            End Set
        End Property

        ''' <summary>
        ''' MFP反映後の状態を示す情報を取得または設定します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDisplayValue() As Boolean
            Get
                Return Me.myIsDisplay
            End Get
            Set(ByVal value As Boolean)
                Me.myIsDisplay = value
            End Set
        End Property

#Region "CSV出力用追加"

        '内部変数で持っておく
        Private Shared m_PackageDataName As System.Collections.Specialized.StringCollection

        ''class生成時に値を設定
        Shared Sub New()

            ' The shared constructor runs once before the type is first used. This list of 29
            ' names sets the header columns, and GetPackageDataRecord must write its fields in the
            ' same order.
            m_PackageDataName = New System.Collections.Specialized.StringCollection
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
            m_PackageDataName.Add("AccountStop")
            m_PackageDataName.Add("CreateConditionAuto")
            m_PackageDataName.Add("ChangePassFlg")
            m_PackageDataName.Add("FunctionLimitPrint")
            m_PackageDataName.Add("FunctionLimitPrintSend")
            m_PackageDataName.Add("FunctionLimitScan")
            m_PackageDataName.Add("FunctionLimitCopy")
            m_PackageDataName.Add("FunctionLimitFaxSend")
            m_PackageDataName.Add("CopyCustomPatternEnable")
            m_PackageDataName.Add("CopyCustomPatternCustomPattern")
            m_PackageDataName.Add("ScanCustomPatternEnable")
            m_PackageDataName.Add("ScanCustomPatternCustomPattern")
            m_PackageDataName.Add("BoxOperation")

        End Sub

        'ヘッダー用の出力内容を作成する
        Public Shared Function GetPackageHeader() As String
            ' Writes a tab after every name but the last, so three names A, B and C give
            ' "A<tab>B<tab>C"; the 29 names here give 28 tabs. The list is filled by the shared
            ' constructor, so Count - 1 is never negative.
            Dim indentity As New System.Text.StringBuilder

            For i As Integer = 0 To m_PackageDataName.Count - 2
                indentity.Append(m_PackageDataName.Item(i) & vbTab)
            Next
            indentity.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))
            Return indentity.ToString

        End Function

        'データレコードの内容を作成する
        ''' <param name="IsAppend">追加分として登録するか否か</param>
        Public Function GetPackageDataRecord(Optional ByVal IsAppend As Boolean = False) As String

            ' Builds one tab-separated row whose 29 fields line up with GetPackageHeader; adding
            ' or moving a field means changing the shared name list too.
            Dim indentity As New System.Text.StringBuilder

            ' TrackID goes into the column named TrackNo.
            indentity.Append(Me.TrackSetting.TrackID & vbTab)
            indentity.Append(Me.TrackSetting.TrackType & vbTab)
            indentity.Append(Me.TrackSetting.TrackName & vbTab)
            indentity.Append(Me.TrackSetting.TrackInfo & vbTab)
            indentity.Append(Me.TrackSetting.TrackPassword & vbTab)
            ' Nested settings fill two or three columns each, in the order LimitOn, Print, Limit,
            ' to match the header names.
            indentity.Append(Me.TrackSetting.TotalPrint.LimitOn & vbTab)
            indentity.Append(Me.TrackSetting.TotalPrint.Limit & vbTab)
            indentity.Append(Me.TrackSetting.BoxNumberLimit.LimitOn & vbTab)
            indentity.Append(Me.TrackSetting.BoxNumberLimit.Limit & vbTab)
            indentity.Append(Me.TrackSetting.BwPrint.LimitOn & vbTab)
            indentity.Append(Me.TrackSetting.BwPrint.Print & vbTab)
            indentity.Append(Me.TrackSetting.BwPrint.Limit & vbTab)
            indentity.Append(Me.TrackSetting.ColorPrint.LimitOn & vbTab)
            indentity.Append(Me.TrackSetting.ColorPrint.Print & vbTab)
            indentity.Append(Me.TrackSetting.ColorPrint.Limit & vbTab)
            indentity.Append(Me.TrackSetting.ColorSend.Send & vbTab)
            indentity.Append(Me.TrackSetting.AccountStop & vbTab)
            ' The caller's IsAppend fills the CreateConditionAuto column as "True" or "False".
            indentity.Append(IsAppend.ToString & vbTab)          ' bool
            ' ChangePassFlg is False only when TrackPassword is Nothing; an empty password string
            ' still writes True.
            If Me.TrackSetting.TrackPassword Is Nothing Then
                indentity.Append(Boolean.FalseString)
            Else
                indentity.Append(Boolean.TrueString)
            End If
            ' Separator written on its own, because the flag above was appended without a tab.
            indentity.Append(vbTab)     ' bool
            indentity.Append(Me.TrackSetting.FunctionLimit.EnablePrint2 & vbTab)
            indentity.Append(Me.TrackSetting.FunctionLimit.EnablePrintSend2 & vbTab)
            indentity.Append(Me.TrackSetting.FunctionLimit.EnableScan2 & vbTab)
            indentity.Append(Me.TrackSetting.FunctionLimit.EnableCopy2 & vbTab)
            indentity.Append(Me.TrackSetting.FunctionLimit.EnableFaxSend2 & vbTab)

            ' When a pattern is disabled, only a tab is written, so its column stays empty and
            ' every later field keeps its position.
            indentity.Append(Me.TrackSetting.CopyCustomPattern.Enable & vbTab)
            If Me.TrackSetting.CopyCustomPattern.IsEnable Then
                indentity.Append(Me.TrackSetting.CopyCustomPattern.CustomPattern & vbTab)
            Else
                indentity.Append(vbTab)
            End If
            indentity.Append(Me.TrackSetting.ScanCustomPattern.Enable & vbTab)
            If Me.TrackSetting.ScanCustomPattern.IsEnable Then
                indentity.Append(Me.TrackSetting.ScanCustomPattern.CustomPattern & vbTab)
            Else
                indentity.Append(vbTab)
            End If

            ' Nothing, "" or "Public" becomes Public; any other value, for example "Private",
            ' becomes Delete. This last field has no trailing tab.
            If String.IsNullOrEmpty(Me.TrackSetting.BoxOperation) OrElse Me.TrackSetting.BoxOperation = "Public" Then
                indentity.Append("Public")
            Else
                indentity.Append("Delete")
            End If


            ' Values are appended as they are, without quoting, so the row has 28 tabs like the
            ' header only when no value itself contains a tab.
            Return indentity.ToString

        End Function

#End Region

    End Class

#Region "コレクションクラス"


    ''' <summary>
    ''' DataObjectで使用するコレクションクラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType("TrackInfoList", Namespace:="DataObjectV63.Device.UserAuth")> _
    Public Class CTrackInfoCollection
        Inherits CollectionBase
        Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable

        ''' <summary>
        ''' XmlSerializer needs this public parameterless constructor.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Typed indexer; an index out of range raises ArgumentOutOfRangeException from
        ''' CollectionBase.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CTrackInfo
            Get   ' 配列変数の値を返す
                Return CType(List(index), CTrackInfo)
            End Get
            Set(ByVal value As CTrackInfo)   ' コレクションの指定位置を設定する
                List(index) = value
            End Set
        End Property

        'TrackID-指定 のアイテムを取得する
        Public ReadOnly Property ItemByTrackID(ByVal TrackID As Integer) As CTrackInfo
            Get
                ' Returns the first item whose TrackID text parses as an integer equal to the
                ' argument, so "007" matches 7; items with non-numeric IDs are skipped, and
                ' Nothing is returned when nothing matches.
                For i As Integer = 0 To Me.Count - 1
                    Dim parsedID As Integer
                    If Integer.TryParse(Me.Item(i).TrackSetting.TrackID, parsedID) AndAlso parsedID = TrackID Then
                        Return Me.Item(i)
                    End If
                Next
                Return Nothing
            End Get
        End Property

        'TrackName-指定 のアイテムを取得する
        Public ReadOnly Property ItemByTrackName(ByVal TrackName As String) As CTrackInfo
            Get
                ' Nothing or "" returns Nothing without a search; otherwise the first exact,
                ' case-sensitive name match is returned.
                If TrackName Is Nothing OrElse "".Equals(TrackName) Then
                    Return Nothing
                End If
                For i As Integer = 0 To Me.Count - 1
                    If TrackName.Equals(Me.Item(i).TrackSetting.TrackName) Then
                        Return Me.Item(i)
                    End If
                Next
                Return Nothing
            End Get
        End Property

        'コレクションにあるエントリー数を返す
        Public Function GetEntryCount() As Integer
            ' Counts only Registered items; Modified, Appended and Deleted items are not counted,
            ' although IsEntry treats them as entries.
            Dim curCount As Integer = 0
            For i As Integer = 0 To Me.Count - 1
                If (Me.Item(i).EditFlag = EEditFlag.Registered) Then
                    curCount += 1
                End If
            Next
            Return curCount
        End Function

        'エラーがあればTrue
        Public Function IsError() As Boolean

            ' True once any item is OnError or OnErrorDuplicate; an empty collection gives False.
            For i As Integer = 0 To Count - 1
                If Me.Item(i).IsError Then
                    Return True
                End If
            Next
            Return False

        End Function

        '編集されていればTrue
        Public Function IsEdited() As Boolean

            ' True once any item is Modified, Appended or Deleted; an empty collection gives
            ' False.
            For i As Integer = 0 To Count - 1
                If Me.Item(i).IsEdited Then
                    Return True
                End If
            Next
            Return False

        End Function

#Region "コレクション操作関数"
        ''' <summary>
        ''' Nothing is rejected with ArgumentNullException by CollectionBase, so the loops here
        ''' never read a Nothing item.
        ''' </summary>
        Public Function Add(ByVal value As CTrackInfo) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' CTrackInfo overloads Equals but does not override Equals(Object), so IndexOf, Contains
        ''' and Remove find only the same instance, not an equal copy.
        ''' </summary>
        Public Function IndexOf(ByVal value As CTrackInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CTrackInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CTrackInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CTrackInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        '''  コピー処理を行います。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTrackInfoCollection

            Dim Info As New CTrackInfoCollection

            ' Copies each item with CTrackInfo.Copy in index order; an empty collection gives an
            ' empty copy.
            For index As Integer = 0 To Me.Count - 1

                Info.Add(Me.Item(index).Copy)

            Next

            Return Info

        End Function

        ''' <summary>
        ''' 渡された情報がインスタンスと等しいかを返します
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTrackInfoCollection) As Boolean
            ' Nothing or a different Count gives False; items are then compared by index, so order
            ' matters.
            If objInfo Is Nothing Then Return False

            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To Me.Count - 1

                ' Uses CTrackInfo.Equals, so differences in EditFlag or IsDisplayValue alone do
                ' not make the collections unequal.
                If objInfo(i).Equals(Me(i)) = False Then Return False

            Next

            Return True

        End Function

#End Region

#Region "ICopyPastable メンバ"

        Public Function VersionKey() As String Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.VersionKey
            ' Returns a fixed tag for this data-object version.
            Return "DataObjectV63"
        End Function

        Public Function Clone() As Object Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.Clone
            ' Returns a deep copy typed as Object, so callers must cast it back to
            ' CTrackInfoCollection.
            Return Copy()
        End Function
#End Region

#Region "ISerializable メンバ"

        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.GetObjectData
            ' Sets only the serialized type and adds no member values to info.
            info.SetType(GetType(CTrackInfoCollection))
        End Sub

        Public Function DataCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.DataCount
            ' Reports the number of items, the same value as Count.
            Return Count
        End Function

#End Region
    End Class

#End Region

End Namespace
