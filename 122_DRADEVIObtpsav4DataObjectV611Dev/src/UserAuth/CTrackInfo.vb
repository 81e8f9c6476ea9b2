' Holds one track's settings, counters and edit state, and turns a track into a tab-separated row
' for a package data file; a companion collection finds tracks by ID or name and sums up edit
' state across them. The edit flag drives the IsEntry, IsEdited, IsError and IsDeleted checks,
' which the collection aggregates. Column names live in a shared list filled once by the shared
' constructor. GetPackageHeader and GetPackageDataRecord must emit the same 29 columns in the same
' order, so a change to one needs a matching change to the other.
Option Explicit On
Option Strict On
Option Compare Binary

Imports System
Imports System.Collections
Imports System.Collections.Specialized
Imports System.Xml.Serialization
Imports System.Text
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common

Namespace UserAuth
#Region "CTrackInfo"
    ''' <summary>
    ''' XmlType sets the serialized type name to TrackInfo, independent of the class name.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="TrackInfo")> _
    Public Class CTrackInfo
#Region " Fields "

#Region " TrackSetting "
        Private myTrackSetting As Parameter.CTrackSetting
        Public Property TrackSetting() As Parameter.CTrackSetting
            Get
                Return myTrackSetting
            End Get
            Set(ByVal value As Parameter.CTrackSetting)
                myTrackSetting = value
            End Set
        End Property
#End Region

#Region " TrackCounter "
        Private myTrackCounter As Parameter.CTrackCounter
        Public Property TrackCounter() As Parameter.CTrackCounter
            Get
                Return myTrackCounter
            End Get
            Set(ByVal value As Parameter.CTrackCounter)
                myTrackCounter = value
            End Set
        End Property
#End Region

#Region " EditFlag "
        ''' <summary>
        ''' Edit state read by the Is... checks below. It starts as NotRegistered and is not part of
        ''' Equals.
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property
#End Region

#Region " ExecuteCounterClear "
        ''' <summary>
        ''' Kept as the text "True" or "False" so it serializes as a string; IsExecuteCounterClear
        ''' converts it to and from Boolean.
        ''' </summary>
        Private myExecuteCounterClear As String
        Public Property ExecuteCounterClear() As String
            Get
                Return myExecuteCounterClear
            End Get
            Set(ByVal value As String)
                myExecuteCounterClear = value
            End Set
        End Property

#End Region

#Region " DisplayValue "
        ''' <summary>
        ''' Display flag, reachable only through IsDisplayValue. It is left out of XML and out of
        ''' Equals, but Copy carries it and SetDefault resets it to True.
        ''' </summary>
        Private myIsDisplay As Boolean = True
#End Region

#End Region


#Region "Constructor"
        Public Sub New()
            myTrackSetting = New Parameter.CTrackSetting        'TrackSetting
            myTrackCounter = New Parameter.CTrackCounter        'TrackCounter
            myEditFlag = CEnumDefine.EEditFlag.NotRegistered    'EditFlag 
            ' CType(False, String) gives "False", so the flag starts as text that CBool can read
            ' back.
            myExecuteCounterClear = CType(False, String)        'ExecuteCounterClear
        End Sub
#End Region

#Region "Methods"
        ''' <summary>
        ''' The settings and counters are deep-copied through their own Copy. The flag, the
        ''' counter-clear text and the display flag are values or immutable strings, so assigning
        ''' them is enough.
        ''' </summary>
        Public Function Copy() As CTrackInfo
            Dim objInfo As New CTrackInfo

            With objInfo
                .TrackSetting = Me.TrackSetting.Copy
                .TrackCounter = Me.TrackCounter.Copy
                .EditFlag = Me.EditFlag
                .ExecuteCounterClear = Me.ExecuteCounterClear
                .IsDisplayValue = Me.IsDisplayValue
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Compares only settings, counters and the counter-clear text, so two tracks that differ
        ''' only in EditFlag or the display flag are equal. objInfo must not be Nothing. This
        ''' overloads, and does not override, Object.Equals.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTrackInfo) As Boolean
            With objInfo
                If Me.TrackSetting.Equals(.TrackSetting) = False Then Return False
                If Me.TrackCounter.Equals(.TrackCounter) = False Then Return False
                If Me.ExecuteCounterClear.Equals(.ExecuteCounterClear) = False Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Resets in place: the existing setting and counter objects are reset rather than
        ''' replaced, so other references to them stay attached to this track.
        ''' </summary>
        Public Sub SetDefault()
            myTrackSetting.SetDefault()
            myTrackCounter.SetDefault()
            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            myExecuteCounterClear = CType(False, String)
            myIsDisplay = True
        End Sub

#Region " Post-Edit-Check Methods "
        ''' <summary>
        ''' Registered counts as an entry but not as edited, which is the only difference from
        ''' IsEdited. The default NotRegistered and the two error flags give False.
        ''' </summary>
        Public Function IsEntry() As Boolean
            Select Case myEditFlag
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified, _
                     DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended, _
                     DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                     DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Registered alone gives False here, so a freshly registered track with no pending change
        ''' is not reported as edited.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified, _
                     DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended, _
                     DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' Both error flags count, so a duplicate error and a plain error are treated alike by
        ''' every caller of IsError.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnError, _
                     DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsDeleted() As Boolean
            Select Case myEditFlag
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function


        ''' <summary>
        ''' Or, unlike OrElse, evaluates both checks, which does no harm since both only read the
        ''' flag. A NotRegistered track gives False, while a Registered or OnError track gives True.
        ''' </summary>
        Public Function IsExist() As Boolean
            Return Me.IsEntry Or Me.IsError
        End Function
#End Region

#End Region
#Region "Property / Method for Package-Data-File"
        <XmlIgnore()> _
        Public Property IsExecuteCounterClear() As Boolean
            Get
                ' CBool parses the stored text, so "True" and "False" round-trip; any other text
                ' throws InvalidCastException on read.
                Return CBool(myExecuteCounterClear)
            End Get
            Set(ByVal value As Boolean)
                myExecuteCounterClear = CStr(value)
            End Set
        End Property
        ''' <summary>
        ''' XmlIgnore keeps this out of the XML, so after deserialization the flag holds the field
        ''' initializer's True rather than any saved value.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsDisplayValue() As Boolean
            Get
                Return myIsDisplay
            End Get
            Set(ByVal value As Boolean)
                myIsDisplay = value
            End Set
        End Property
        ''' <summary>
        ''' Package-file column names in output order, shared by all instances and filled once by
        ''' the shared constructor before the class is first used.
        ''' </summary>
        Private Shared m_PackageDataName As New StringCollection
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
        ''' Joins the names with tabs and no trailing tab. The loop stops one name short and the
        ''' last name is appended bare, so three names A, B and C give A, tab, B, tab, C.
        ''' </summary>
        Public Shared Function GetPackageHeader() As String
            Dim result As New StringBuilder
            For i As Integer = 0 To m_PackageDataName.Count - 2
                result.Append(m_PackageDataName.Item(i) & ControlChars.Tab)
            Next
            result.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))
            Return result.ToString
        End Function
        ''' <summary>
        ''' Builds one row whose 29 fields line up with GetPackageHeader, and every field but the
        ''' last ends with a tab. IsAppend fills the CreateConditionAuto column as "True" or
        ''' "False".
        ''' </summary>
        Public Function GetPackageDataRecord(Optional ByVal IsAppend As Boolean = False) As String
            Dim dataRecord As New StringBuilder
            ' The first column is headed TrackNo in the header but carries the TrackID text.
            dataRecord.Append(Me.TrackSetting.TrackID & ControlChars.Tab) 'TrackID
            dataRecord.Append(Me.TrackSetting.TrackType & ControlChars.Tab) 'TrackType
            dataRecord.Append(Me.TrackSetting.TrackName & ControlChars.Tab) 'TrackName
            dataRecord.Append(Me.TrackSetting.TrackInfo & ControlChars.Tab) 'TrackInfo
            dataRecord.Append(Me.TrackSetting.TrackPassword & ControlChars.Tab) 'TrackPassword
            dataRecord.Append(Me.TrackSetting.TotalPrint.LimitOn & ControlChars.Tab) 'TotalPrintLimitOn
            dataRecord.Append(Me.TrackSetting.TotalPrint.Limit & ControlChars.Tab) 'TotalPrintLimit
            dataRecord.Append(Me.TrackSetting.BoxNumberLimit.LimitOn & ControlChars.Tab) 'BoxNumberLimitOn
            dataRecord.Append(Me.TrackSetting.BoxNumberLimit.Limit & ControlChars.Tab) 'BoxNumberLimit
            dataRecord.Append(Me.TrackSetting.BwPrint.LimitOn & ControlChars.Tab) 'BwPrintLimitOn
            dataRecord.Append(Me.TrackSetting.BwPrint.Print & ControlChars.Tab) 'BwPrintPrint
            dataRecord.Append(Me.TrackSetting.BwPrint.Limit & ControlChars.Tab) 'BwPrintLimit
            dataRecord.Append(Me.TrackSetting.ColorPrint.LimitOn & ControlChars.Tab) 'ColorPrintLimitOn
            dataRecord.Append(Me.TrackSetting.ColorPrint.Print & ControlChars.Tab) 'ColorPrintPrint
            dataRecord.Append(Me.TrackSetting.ColorPrint.Limit & ControlChars.Tab) 'ColorPrintLimit
            dataRecord.Append(Me.TrackSetting.ColorSend.Send & ControlChars.Tab) 'ColorSendSend
            dataRecord.Append(Me.TrackSetting.AccountStop & ControlChars.Tab) 'AccountStop
            dataRecord.Append(IsAppend.ToString & ControlChars.Tab) 'CreateConditionAuto
            ' ChangePassFlg is "True" whenever a password string exists, even an empty one; only
            ' Nothing gives "False".
            If Me.TrackSetting.TrackPassword Is Nothing Then 'ChangePassFlg
                dataRecord.Append(Boolean.FalseString)
            Else
                dataRecord.Append(Boolean.TrueString)
            End If
            dataRecord.Append(ControlChars.Tab)
            dataRecord.Append(Me.TrackSetting.FunctionLimit.EnablePrint2 & ControlChars.Tab) 'FunctionLimitPrint
            dataRecord.Append(Me.TrackSetting.FunctionLimit.EnablePrintSend2 & ControlChars.Tab) 'FunctionLimitPrintSend
            dataRecord.Append(Me.TrackSetting.FunctionLimit.EnableScan2 & ControlChars.Tab) 'FunctionLimitScan
            dataRecord.Append(Me.TrackSetting.FunctionLimit.EnableCopy2 & ControlChars.Tab) 'FunctionLimitCopy
            dataRecord.Append(Me.TrackSetting.FunctionLimit.EnableFaxSend2 & ControlChars.Tab) 'FunctionLimitFaxSend
            ' When a custom pattern is disabled, its column is still written as an empty field,
            ' which keeps later columns aligned with the header.
            dataRecord.Append(Me.TrackSetting.CopyCustomPattern.Enable & ControlChars.Tab)
            If Me.TrackSetting.CopyCustomPattern.IsEnable Then
                dataRecord.Append(Me.TrackSetting.CopyCustomPattern.CustomPattern & ControlChars.Tab)
            Else
                dataRecord.Append(ControlChars.Tab)
            End If
            dataRecord.Append(Me.TrackSetting.ScanCustomPattern.Enable & ControlChars.Tab)
            If Me.TrackSetting.ScanCustomPattern.IsEnable Then
                dataRecord.Append(Me.TrackSetting.ScanCustomPattern.CustomPattern & ControlChars.Tab)
            Else
                dataRecord.Append(ControlChars.Tab)
            End If
            ' Nothing, empty or exactly "Public" gives Public, and any other value gives Delete.
            ' Option Compare Binary makes the test case-sensitive, so "public" yields Delete. As
            ' the last column, it gets no trailing tab.
            If String.IsNullOrEmpty(Me.TrackSetting.BoxOperation) OrElse Me.TrackSetting.BoxOperation = "Public" Then
                dataRecord.Append("Public")
            Else
                dataRecord.Append("Delete")
            End If

            Return dataRecord.ToString
        End Function
#End Region
    End Class
#End Region

#Region "CTrackInfoCollection"
    ''' <summary>
    ''' An ordered, strongly typed list of tracks with lookups and edit-state summaries.
    ''' Implementing ICopyPastable also brings in ICloneable.Clone and ISerializable.GetObjectData,
    ''' as the members at the end show.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV611.Device.UserAuth")> _
    Public Class CTrackInfoCollection

        Inherits CollectionBase
        Implements ICopyPastable

#Region "Constructor"
        Public Sub New()

        End Sub
#End Region

#Region "Methods"
        Default Public Property Item(ByVal index As Integer) As CTrackInfo
            Get
                Return CType(List(index), CTrackInfo)
            End Get
            Set(ByVal Value As CTrackInfo)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CTrackInfo) As Integer
            Return (List.Add(value))
        End Function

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
        ''' Deep copy through CTrackInfo.Copy, so each track's EditFlag and display flag travel with
        ''' it.
        ''' </summary>
        Public Function Copy() As CTrackInfoCollection
            Dim objInfo As New CTrackInfoCollection
            Dim i As Integer = 0
            For i = 0 To Count - 1
                objInfo.Add(Me.Item(i).Copy)
            Next

            Return objInfo
        End Function

        ''' <summary>
        ''' Order-sensitive, and it uses CTrackInfo.Equals, so the tracks' edit flags and display
        ''' flags are not compared.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTrackInfoCollection) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            Dim i As Integer = 0
            For i = 0 To Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next

            Return True
        End Function

        ''' <summary>
        ''' TrackID is stored as text, so each one is parsed. Unparseable IDs are skipped, and "007"
        ''' matches 7. Returns the first match, or Nothing if there is none.
        ''' </summary>
        ReadOnly Property ItemByTrackID(ByVal TrackID As Integer) As CTrackInfo
            Get
                Dim i As Integer = 0
                For i = 0 To Count - 1
                    Dim parsedID As Integer
                    If Integer.TryParse(Me.Item(i).TrackSetting.TrackID, parsedID) Then
                        If parsedID = TrackID Then Return Me.Item(i)
                    End If
                Next

                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' Nothing or an empty name returns Nothing without searching. Otherwise the first exact,
        ''' case-sensitive match wins.
        ''' </summary>
        ReadOnly Property ItemByTrackName(ByVal TrackName As String) As CTrackInfo
            Get
                If TrackName Is Nothing OrElse "".Equals(TrackName) Then Return Nothing
                Dim i As Integer = 0
                For i = 0 To Count - 1
                    If TrackName.Equals(Me.Item(i).TrackSetting.TrackName) Then Return Me.Item(i)
                Next

                Return Nothing
            End Get
        End Property
        ''' <summary>
        ''' Counts only Registered tracks, which is narrower than IsEntry: tracks flagged
        ''' Registered, Modified and NotRegistered give 1.
        ''' </summary>
        Public Function GetEntryCount() As Integer
            Dim entry As Integer = 0
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).EditFlag = CEnumDefine.EEditFlag.Registered Then
                    entry += 1
                End If
            Next
            Return entry
        End Function

        ''' <summary>
        ''' Stops at the first track with an error flag. An empty collection gives False.
        ''' </summary>
        Public Function IsError() As Boolean
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsError Then
                    Return True
                End If
            Next
            Return False
        End Function
        ''' <summary>
        ''' True if any track is Modified, Appended or Deleted; tracks that are only Registered do
        ''' not count.
        ''' </summary>
        Public Function IsEdited() As Boolean
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsEdited Then
                    Return True
                End If
            Next
            Return False
        End Function
#End Region

#Region " ICopyPastable member "
        ''' <summary>
        ''' Returns a fixed key, the same for every instance.
        ''' </summary>
        Public Function VersionKey() As String Implements ICopyPastable.VersionKey
            Return "DataObjectV611"
        End Function

        ''' <summary>
        ''' Returns the same deep copy as Copy, typed as Object.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Return Copy()
        End Function

        ''' <summary>
        ''' Only sets the serialized type to CTrackInfoCollection and adds no item values to info.
        ''' </summary>
        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
            info.SetType(GetType(CTrackInfoCollection))
        End Sub

        Public Function DataCount() As Integer Implements ICopyPastable.DataCount
            Return Me.Count
        End Function
#End Region

    End Class
#End Region
End Namespace
