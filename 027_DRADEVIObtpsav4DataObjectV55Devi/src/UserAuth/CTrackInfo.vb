' Models one track entry for user authentication: its setting and counter objects, an edit state
' that records how the entry changed, and a counter-clear flag, plus a typed collection of such
' entries. The edit state drives the Is* checks, which the collection uses to report whether any
' entry is edited or in error and how many are registered. A shared list of column names, built
' once, supplies the header of a tab-separated package file. GetPackageDataRecord writes one
' entry's values in that same column order. The collection also supports deep copy, ordered
' equality, lookup by track number or name, and copy-paste through ICopyPastable.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common
Imports System.Collections.Specialized
Imports System.Text

Namespace UserAuth

	''' <summary>
	''' XmlSerializer names this type TrackInfo in its XML output.
	''' </summary>
	<System.Xml.Serialization.XmlType("TrackInfo")> _
	Public Class CTrackInfo

#Region "Declaration"

		''' <summary>Track Setting</summary>
		Private myTrackSetting As CTrackSetting = New CTrackSetting()
		Public Property TrackSetting() As CTrackSetting
			Get
				Return myTrackSetting
			End Get
			Set(ByVal Value As CTrackSetting)
				myTrackSetting = Value
			End Set
		End Property

		Private myTrackCounter As CTrackCounter = New CTrackCounter()
		Public Property TrackCounter() As CTrackCounter
			Get
				Return myTrackCounter
			End Get
			Set(ByVal Value As CTrackCounter)
				myTrackCounter = Value
			End Set
		End Property

		''' <summary>EditFlag</summary>
		Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered
        ''' <summary>
        ''' This edit state is what IsEntry, IsEdited, IsError, IsDeleted and IsExist read; a new or
        ''' reset entry starts as NotRegistered.
        ''' </summary>
        Public Property EditFlag() As CEnumDefine.EEditFlag
			Get
				Return myEditFlag
			End Get
			Set(ByVal Value As CEnumDefine.EEditFlag)
				myEditFlag = Value
			End Set
		End Property

        ''' <summary>ExecuteCounterClear</summary>
		Private myExecuteCounterClear As String = False
		''' <summary>
		''' The field holds a truth value as text: VB converts the False initializer to the string
		''' "False". IsExecuteCounterClear gives a Boolean view of the same field and converts in
		''' both directions.
		''' </summary>
		Public Property ExecuteCounterClear() As String
			Get
				Return myExecuteCounterClear
			End Get
			Set(ByVal Value As String)
				myExecuteCounterClear = Value
			End Set
		End Property
#End Region

#Region "Constructor"

		Public Sub New()
			MyBase.New
		End Sub

#End Region

#Region "Method"

        ''' <summary>
        ''' Setting and counter are deep-copied through their own Copy. The edit state, the
        ''' counter-clear text and the display flag are copied by value, so the copy keeps the same
        ''' state, although Equals does not compare the edit state or the display flag.
        ''' </summary>
        Public Function Copy() As CTrackInfo
            Dim info As CTrackInfo = New CTrackInfo()

            With info
                .TrackSetting = TrackSetting.Copy()
                .TrackCounter = TrackCounter.Copy()
                .EditFlag = EditFlag
                .ExecuteCounterClear = ExecuteCounterClear

                .IsDisplayValue = IsDisplayValue
            End With
            Return info
        End Function

        ''' <summary>
        ''' Equality covers only the setting, the counter and the counter-clear text; EditFlag and
        ''' IsDisplayValue are ignored, so two entries differing only in edit state compare equal.
        ''' The argument must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTrackInfo) As Boolean

            Dim Info As CTrackInfo = objInfo
            If TrackSetting.Equals(Info.TrackSetting) = False Then
                Return False
            End If
            If TrackCounter.Equals(Info.TrackCounter) = False Then
                Return False
            End If
            If ExecuteCounterClear.Equals(Info.ExecuteCounterClear) = False Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>Domain Track Info Set Default</summary>
        Public Sub SetDefault()
            ' The children are reset in place rather than replaced, so other references to this
            ' setting and counter see the defaults. Display is switched back on and the
            ' counter-clear text becomes "False".
            myTrackSetting.SetDefault()
            myTrackCounter.SetDefault()
            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            myExecuteCounterClear = False
            myIsDisplay = True
        End Sub


        ''' <summary>
        ''' Deleted counts as an entry here, and IsEdited treats it as edited too.
        ''' </summary>
        Public Function IsEntry() As Boolean
            ' Unlike IsEdited, this also accepts Registered, so an unchanged registered entry is
            ' an entry but is not edited.
            With Me
                Select Case .myEditFlag
                    Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.Registered
                        Return True
                    Case Else
                        Return False
                End Select
            End With
        End Function

		''' <summary>
		''' True only for the three change states Modified, Appended and Deleted; Registered alone
		''' is not an edit. The collection's IsEdited returns True as soon as one entry passes this
		''' check.
		''' </summary>
		Public Function IsEdited() As Boolean
            With Me
                Select Case .myEditFlag
                    Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted
                        Return True
                    Case Else
                        Return False
                End Select
			End With
		End Function

		''' <summary>
		''' Only OnError and OnErrorDuplicate count. NotRegistered makes every Is* check return False.
		''' </summary>
		Public Function IsError() As Boolean
            With Me
                Select Case .myEditFlag
                    Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                        Return True
                    Case Else
                        Return False
                End Select
            End With
        End Function

		''' <summary>
		''' True only for the Deleted state; such an entry still passes IsEntry, IsEdited and
		''' IsExist.
		''' </summary>
		Public Function IsDeleted() As Boolean
			With Me
				Select Case .myEditFlag
					Case CEnumDefine.EEditFlag.Deleted
						Return True
					Case Else
						Return False
				End Select
			End With
		End Function

		''' <summary>
		''' The union of IsEntry and IsError: true for Modified, Appended, Deleted, Registered,
		''' OnError and OnErrorDuplicate. Or evaluates both calls, and neither has side effects.
		''' </summary>
		Public Function IsExist() As Boolean
			Return Me.IsEntry() Or Me.IsError()
		End Function

		''' <summary>
		''' Not serialized: this is a Boolean view of ExecuteCounterClear that converts the stored
		''' text, and only that text is written to XML.
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsExecuteCounterClear() As Boolean
			Get
				Return myExecuteCounterClear
			End Get
			Set(ByVal Value As Boolean)
				myExecuteCounterClear = Value
			End Set
		End Property

		''' <summary>
		''' Not serialized, so a deserialized entry keeps the field's initial True; Copy passes the
		''' value on and SetDefault sets it back to True.
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsDisplayValue() As Boolean
            Get
                Return myIsDisplay
            End Get
            Set(ByVal Value As Boolean)
                myIsDisplay = Value
            End Set
        End Property
        Private myIsDisplay As Boolean = True
#End Region
        ''' <summary>
        ''' Column names of the package file in output order, 29 in all. GetPackageDataRecord must
        ''' append its values in exactly this order: CreateConditionAuto takes the IsAppend argument
        ''' and ChangePassFlg takes the password-present flag.
        ''' </summary>
        Private Shared m_PackageDataName As New StringCollection()
        ''' <summary>
        ''' This shared constructor runs once, before the class is first used, so the list is filled
        ''' before GetPackageHeader reads it.
        ''' </summary>
        Shared Sub New()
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
        ''' <summary>
        ''' Joins the names with a tab between each and none after the last: for example, the names
        ''' A, B, C give A, tab, B, tab, C. It relies on the list being non-empty, which the shared
        ''' constructor ensures.
        ''' </summary>
        Public Shared Function GetPackageHeader() As String
            Dim result As New StringBuilder()
            For index As Integer = 0 To m_PackageDataName.Count - 2
                result.Append(m_PackageDataName(index) + vbTab)
            Next
            result.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return result.ToString()
        End Function
        ''' <summary>
        ''' Builds one tab-separated row that matches GetPackageHeader: every value is followed by a
        ''' tab except BoxOperation, the last column. The TrackID value fills the TrackNo column,
        ''' and IsAppend is written as True or False in the CreateConditionAuto column.
        ''' </summary>
        Public Function GetPackageDataRecord(Optional ByVal IsAppend As Boolean = False) As String
            Dim result As New StringBuilder()
            result.Append(myTrackSetting.TrackID + vbTab)
            result.Append(myTrackSetting.TrackType + vbTab)
            result.Append(myTrackSetting.TrackName + vbTab)
            result.Append(myTrackSetting.TrackInfo + vbTab)
            result.Append(myTrackSetting.TrackPassword + vbTab)
            result.Append(myTrackSetting.TotalPrint.LimitOn + vbTab)
            result.Append(myTrackSetting.TotalPrint.Limit + vbTab)
            result.Append(myTrackSetting.BoxNumberLimit.LimitOn + vbTab)
            result.Append(myTrackSetting.BoxNumberLimit.Limit + vbTab)
            result.Append(myTrackSetting.BwPrint.LimitOn + vbTab)
            result.Append(myTrackSetting.BwPrint.Print + vbTab)
            result.Append(myTrackSetting.BwPrint.Limit + vbTab)
            result.Append(myTrackSetting.ColorPrint.LimitOn + vbTab)
            result.Append(myTrackSetting.ColorPrint.Print + vbTab)
            result.Append(myTrackSetting.ColorPrint.Limit + vbTab)
            result.Append(myTrackSetting.ColorSend.Send + vbTab)
            result.Append(myTrackSetting.AccountStop + vbTab)
            result.Append(IsAppend.ToString() + vbTab)
            ' For password presence, only Nothing gives False; an empty string still counts as set
            ' and writes True.
            If (myTrackSetting.TrackPassword Is Nothing) Then
                result.Append(Boolean.FalseString)
            Else
                result.Append(Boolean.TrueString)
            End If
            result.Append(vbTab)
            result.Append(myTrackSetting.FunctionLimit.EnablePrint2 + vbTab)
            result.Append(myTrackSetting.FunctionLimit.EnablePrintSend2 + vbTab)
            result.Append(myTrackSetting.FunctionLimit.EnableScan2 + vbTab)
            result.Append(myTrackSetting.FunctionLimit.EnableCopy2 + vbTab)
            result.Append(myTrackSetting.FunctionLimit.EnableFaxSend2 + vbTab)
            result.Append(myTrackSetting.CopyCustomPattern.Enable + vbTab)
            ' A disabled pattern writes just the tab, an empty column, so the column count is the
            ' same either way.
            If myTrackSetting.CopyCustomPattern.IsEnable Then
                result.Append(myTrackSetting.CopyCustomPattern.CustomPattern + vbTab)
            Else
                result.Append(vbTab)
            End If
            result.Append(myTrackSetting.ScanCustomPattern.Enable + vbTab)
            If myTrackSetting.ScanCustomPattern.IsEnable Then
                result.Append(myTrackSetting.ScanCustomPattern.CustomPattern + vbTab)
            Else
                result.Append(vbTab)
            End If
            ' The value is normalized to one of two words: Nothing, empty or "Public" writes
            ' Public, and any other text, for example "Private", writes Delete.
            If String.IsNullOrEmpty(myTrackSetting.BoxOperation) OrElse myTrackSetting.BoxOperation = "Public" Then
                result.Append("Public")
            Else
                result.Append("Delete")
            End If

            Return result.ToString()
        End Function


    End Class

    ''' <summary>
    ''' A typed list of CTrackInfo that serializes under the same XML namespace as the other user
    ''' authentication types and takes part in copy-paste through ICopyPastable.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV55.Device.UserAuth")> _
    Public Class CTrackInfoCollection
        Inherits CollectionBase
        Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable
#Region "Default Constructor"
        Public Sub New()
        End Sub
#End Region

#Region "Public Property"
        ''' <summary>
        ''' A typed indexer: the cast fails for an item that is not a CTrackInfo.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CTrackInfo
            Get
                Return CType(List(index), CTrackInfo)
            End Get
            Set(ByVal Value As CTrackInfo)
                List(index) = Value
            End Set
        End Property
#End Region

#Region "Public Method"
        Public Function Add(ByVal value As CTrackInfo) As Integer
            Return List.Add(value)
        End Function
        Public Function IndexOf(ByVal value As CTrackInfo) As Integer
            Return List.IndexOf(value)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CTrackInfo)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CTrackInfo)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CTrackInfo) As Boolean
            Return List.Contains(value)
        End Function
        ''' <summary>Doamin ListCopy</summary>
        Public Function Copy() As CTrackInfoCollection
            ' Each entry is rebuilt through CTrackInfo.Copy, so its edit state is carried over and
            ' no entry is shared with the source.
            Dim result As CTrackInfoCollection = New CTrackInfoCollection()
            Dim index As Integer
            For index = 0 To Me.Count - 1
                result.Add(Me.Item(index).Copy())
            Next
            Return result
        End Function

        ''' <summary>Doamin ListEquals</summary>
        Public Function Equals(ByVal objInfo As CTrackInfoCollection) As Boolean
            Dim index As Integer

            ' Nothing or a different count is unequal. Otherwise entries are compared by index
            ' with CTrackInfo.Equals, so order matters and edit state is not compared.
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Count Then
                Return False
            End If

            For index = 0 To Count - 1
                If objInfo.Item(index).Equals(Item(index)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>Search Track Info from the Private Track Collect by ID.</summary>
        Public ReadOnly Property ItemByTrackID(ByVal TrackID As Integer) As CTrackInfo
            Get
                Dim index As Integer
                For index = 0 To Me.Count - 1
                    Dim parsedID As Integer
                    ' TrackID is stored as text, so it is parsed first: entries whose ID does not
                    ' parse are skipped, and "007" matches 7. The first match wins, and Nothing is
                    ' returned when none matches.
                    If Integer.TryParse(Me.Item(index).TrackSetting.TrackID, parsedID) Then
                        If parsedID = TrackID Then
                            Return Me.Item(index)
                        End If
                    End If
                Next
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property ItemByTrackName(ByVal TrackName As String) As CTrackInfo
            Get
                Dim index As Integer

                ' A Nothing or empty name returns Nothing without scanning, so an entry with an
                ' empty name is never found by name.
                If (TrackName Is Nothing) OrElse ("".Equals(TrackName)) Then
                    Return Nothing
                End If

                For index = 0 To Me.Count - 1
                    ' Case-sensitive ordinal match; the first entry with that name is returned.
                    If TrackName.Equals(Me.Item(index).TrackSetting.TrackName) Then
                        Return Me.Item(index)
                    End If

                Next
                Return Nothing
            End Get
        End Property

        ''' <summary>Get Entry Track Count</summary>
        Public Function GetEntryCount() As Integer
            Dim index As Integer
            Dim result As Integer = 0

            For index = 0 To Me.Count - 1
                ' Counts only the Registered state, which is narrower than CTrackInfo.IsEntry,
                ' since that also accepts Modified, Appended and Deleted. For example, one
                ' Registered and one Modified entry give 1.
                If Me.Item(index).EditFlag = CEnumDefine.EEditFlag.Registered Then
                    result = result + 1
                End If
            Next
            Return result

        End Function

        ''' <summary>
        ''' Stops at the first entry whose IsError is True; an empty collection returns False.
        ''' </summary>
        Public Function IsError() As Boolean
            For index As Integer = 0 To Count - 1
                If Me.Item(index).IsError Then Return True
            Next
            Return False
        End Function
        ''' <summary>
        ''' Uses the same early exit as IsError, but checks each entry's IsEdited.
        ''' </summary>
        Public Function IsEdited() As Boolean
            For index As Integer = 0 To Count - 1
                If Me.Item(index).IsEdited Then Return True
            Next
            Return False
        End Function
#End Region


#Region "ICopyPastable"

        ''' <summary>
        ''' Returns the same fixed text for every instance.
        ''' </summary>
        Public Function VersionKey() As String Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.VersionKey
            Return "DataObjectV55"
        End Function

        ''' <summary>
        ''' Clone hands out the deep copy made by Copy, so the clone shares no entries with this
        ''' collection.
        ''' </summary>
        Public Function Clone() As Object Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.Clone
            Return Me.Copy
        End Function

        ''' <summary>
        ''' Records only the type in the serialization info and adds no values.
        ''' </summary>
        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.GetObjectData
            info.SetType(GetType(CTrackInfoCollection))
        End Sub

        Public Function DataCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.DataCount
            Return Me.Count
        End Function

#End Region
    End Class
End Namespace
