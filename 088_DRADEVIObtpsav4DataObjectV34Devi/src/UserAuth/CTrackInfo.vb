Imports System.Xml.Serialization
Imports System.Text
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter

Namespace UserAuth

    ''' <summary>
    ''' This is one tracking account with its limits, counters and edit state, serialized as
    ''' TrackInfo. It also writes itself as a tab-separated package record.
    ''' </summary>
    <XmlType("TrackInfo")> _
    Public Class CTrackInfo

#Region "public property"

        Private myTrackSetting As New CTrackSetting
        Public Property TrackSetting() As CTrackSetting
            Get
                Return myTrackSetting
            End Get
            Set(ByVal Value As CTrackSetting)
                myTrackSetting = Value
            End Set
        End Property

        Private myTrackCounter As New CTrackCounter
        Public Property TrackCounter() As CTrackCounter
            Get
                Return myTrackCounter
            End Get
            Set(ByVal Value As CTrackCounter)
                myTrackCounter = Value
            End Set
        End Property

        'EditFlag
        Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered
        ''' <summary>
        ''' New instances start as NotRegistered, so IsEntry and IsExist return False until the flag
        ''' changes.
        ''' </summary>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        'Track Counter Clear
        Private myExecuteCounterClear As String = CStr(False)
        ''' <summary>
        ''' The flag is kept as the text "True" or "False" so it serializes as a string.
        ''' IsExecuteCounterClear reads and writes the same field as a Boolean.
        ''' </summary>
        Public Property ExecuteCounterClear() As String
            Get
                Return myExecuteCounterClear
            End Get
            Set(ByVal value As String)
                myExecuteCounterClear = value
            End Set
        End Property

#End Region

#Region "public method"

        ''' <summary>
        ''' The method to copy member of this.
        ''' </summary>
        ''' <returns>return value has copied member</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTrackInfo
            Dim Temp As New CTrackInfo()

            With Temp
                .TrackSetting = Me.TrackSetting.Copy()
                .TrackCounter = Me.TrackCounter.Copy()
                .EditFlag = Me.EditFlag
                .ExecuteCounterClear = Me.ExecuteCounterClear
                ' IsDisplayValue is not serialized but is still copied, so a copy keeps the
                ' current display state.
                .IsDisplayValue = Me.IsDisplayValue
            End With

            Return Temp
        End Function

        ''' <summary>
        ''' The method to difference member of argument and this.
        ''' </summary>
        ''' <returns>true:equal member of argument and this
        '''          false:deferent member of argument and this</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CTrackInfo) As Boolean
            ' EditFlag and IsDisplayValue are not compared. ExecuteCounterClear is compared as
            ' text, so "True" and "true" differ.
            Dim objTrack As CTrackInfo = CType(objInfo, CTrackInfo)
            If Me.TrackSetting.Equals(objTrack.TrackSetting) = False Then
                Equals = False
                Exit Function
            End If
            If Me.TrackCounter.Equals(objTrack.TrackCounter) = False Then
                Equals = False
                Exit Function
            End If
            If Me.ExecuteCounterClear.Equals(objTrack.ExecuteCounterClear) = False Then
                Equals = False
                Exit Function
            End If
            objTrack = Nothing

            Equals = True
        End Function

        ''' <summary>
        ''' This method set member by initialize value.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' The nested objects are reset in place rather than replaced, so any reference held to
            ' TrackSetting or TrackCounter sees the defaults.
            myTrackSetting.SetDefault()
            myTrackCounter.SetDefault()
            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            myExecuteCounterClear = CStr(False)
            myIsDisplay = True
        End Sub

        ''' <summary>
        ''' This method return that the member that depend on EditFla is not blank. 
        ''' </summary>
        ''' <returns>return true or false</returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean
            ' Registered counts as an entry but not as edited, and the error flags are not
            ' entries.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, _
                     CEnumDefine.EEditFlag.Appended, _
                     CEnumDefine.EEditFlag.Deleted, _
                     CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' This method return that depend on EditFlag show entry.
        ''' </summary>
        ''' <returns>return true or false</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, _
                     CEnumDefine.EEditFlag.Appended, _
                     CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' This method return that depend on EditFlag show error.
        ''' </summary>
        ''' <returns>return true or false</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' This method return that depend on EditFlag show deleted.
        ''' </summary>
        ''' <returns>return true or false</returns>
        ''' <remarks></remarks>
        Public Function IsDeleted() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function


        ''' <summary>
        ''' This method return that this entry or supplement.
        ''' </summary>
        ''' <returns>return true or false</returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' An item exists when it is an entry or in error; any flag outside both lists returns
            ' False.
            Return IsEntry() Or IsError()
        End Function

#End Region

#Region "utility"

        ''' <summary>
        ''' Utility
        ''' </summary>
        ''' <value>value must be "True" or "False"</value>
        ''' <returns>"True" or "False"</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsExecuteCounterClear() As Boolean
            Get
                ' CBool accepts Boolean words or numbers and throws InvalidCastException on other
                ' text, such as an empty string read from XML.
                Return CBool(myExecuteCounterClear)
            End Get
            Set(ByVal value As Boolean)
                myExecuteCounterClear = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Deserialization never sets this field, so a deserialized instance keeps the initial
        ''' True.
        ''' </summary>
        Private myIsDisplay As Boolean = True
        ''' <summary>
        ''' This value mean that the form is determined to display Track in or out of range.
        ''' </summary>
        ''' <value>value must be "True" or "False"</value>
        ''' <returns>"True" or "False"</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsDisplayValue() As Boolean
            Get
                Return myIsDisplay
            End Get
            Set(ByVal value As Boolean)
                myIsDisplay = value
            End Set
        End Property

#End Region


#Region "For Package I/O"

        ''Package用具体的データ項目
        Private Shared m_PackageDataName As New StringCollection
        ''' <summary>
        ''' This order is the column order of GetPackageHeader and must match the append order in
        ''' GetPackageDataRecord. TrackNo heads the TrackID column, and BwPrintPrint heads the
        ''' BwPrint.Print column.
        ''' </summary>
        Shared Sub New()
            ''Package用具体的データ項目
            m_PackageDataName.Add("TrackNo")
            m_PackageDataName.Add("TrackType")                    ''Track Type
            m_PackageDataName.Add("TrackName")                    ''Track name
            m_PackageDataName.Add("TrackInfo")                    ''Track info 2007-10-10 追加・修正
            m_PackageDataName.Add("TrackPassword")                ''Track password
            m_PackageDataName.Add("TotalPrintLimitOn")            ''Total limit
            m_PackageDataName.Add("TotalPrintLimit")
            m_PackageDataName.Add("BoxNumberLimitOn")             ''Boxnumber limit
            m_PackageDataName.Add("BoxNumberLimit")
            m_PackageDataName.Add("BwPrintLimitOn")               ''Black Print
            m_PackageDataName.Add("BwPrintPrint")
            m_PackageDataName.Add("BwPrintLimit")
            m_PackageDataName.Add("ColorPrintLimitOn")            ''Color print
            m_PackageDataName.Add("ColorPrintPrint")
            m_PackageDataName.Add("ColorPrintLimit")
            m_PackageDataName.Add("ColorSend")                    ''Color send
        End Sub
        ''' <summary>
        ''' パッケージ保存用具体的データタイトルの取得
        ''' </summary>
        ''' <returns>パッケージ保存用具体的データタイトル</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPackageHeader() As String

            ''返回值
            Dim returnString As New StringBuilder

            ' Tabs go only between names, so the 16 names give 15 tabs:
            ' "TrackNo<TAB>TrackType<TAB>...<TAB>ColorSend". The shared constructor always fills
            ' the collection, so Count - 1 is never negative.
            For i As Integer = 0 To m_PackageDataName.Count - 2
                returnString.Append(m_PackageDataName(i) & vbTab)
            Next
            returnString.Append(m_PackageDataName(m_PackageDataName.Count - 1))

            Return returnString.ToString

        End Function
        ''' <summary>
        ''' パッケージ保存用自身のデータ文字列を取得する
        ''' </summary>
        ''' <returns>パッケージ保存用自身のデータ文字列</returns>
        ''' <remarks></remarks>
        Public Function GetPackageDataRecord() As String
            ''返回值
            Dim returnString As New StringBuilder

            'Trac No
            returnString.Append(TrackSetting.TrackID & vbTab)
            'Track Type
            returnString.Append(TrackSetting.TrackType & vbTab)
            'Track Name
            returnString.Append(TrackSetting.TrackName & vbTab)
            'Track Info
            returnString.Append(TrackSetting.TrackInfo & vbTab)
            'Track Password
            returnString.Append(TrackSetting.TrackPassword & vbTab)
            'Total Print
            returnString.Append(TrackSetting.TotalPrint.LimitOn & vbTab)
            ' Values are joined with &, so a Nothing value becomes an empty column instead of
            ' failing. A Nothing TrackSetting or limit object still throws NullReferenceException.
            returnString.Append(TrackSetting.TotalPrint.Limit & vbTab)
            'Boxnumber limit
            returnString.Append(TrackSetting.BoxNumberLimit.LimitOn & vbTab)
            returnString.Append(TrackSetting.BoxNumberLimit.Limit & vbTab)
            'Black Print
            returnString.Append(TrackSetting.BwPrint.LimitOn & vbTab)
            returnString.Append(TrackSetting.BwPrint.Print & vbTab)
            returnString.Append(TrackSetting.BwPrint.Limit & vbTab)
            'Color Print
            returnString.Append(TrackSetting.ColorPrint.LimitOn & vbTab)
            returnString.Append(TrackSetting.ColorPrint.Print & vbTab)
            returnString.Append(TrackSetting.ColorPrint.Limit & vbTab)
            'Color Send
            returnString.Append(TrackSetting.ColorSend.Send)

            Return returnString.ToString

        End Function
#End Region

    End Class

End Namespace
