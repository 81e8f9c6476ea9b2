' Holds one user's authentication record (settings, usage counters and stored authentication data)
' together with an edit flag, and provides a typed list of such records. Copy and Equals walk the
' three member objects. The state queries read only the edit flag, and the collection's aggregate
' checks call them item by item. Two tab-separated export formats are built from shared
' column-name lists filled once in the shared constructor, and each header's column order matches
' the fields its record method writes.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.DataObject
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CAuthDeviceSetting
Imports DRADEVIO.bt.psa.v4.DataObjectUtility

Namespace UserAuth

    ''' <summary>
    ''' Serialized under the XML type name UserInfo. Only public read/write properties without
    ''' XmlIgnore are written, so EditFlag and ExecuteCounterClear are stored while
    ''' IsExecuteCounterClear and IsDisplayValue are not.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="UserInfo")> _
    Public Class CUserInfo
        Private myAuthUserSetting As New CAuthUserSetting
        Private myAuthCounter As New CAuthCounter
        Private myUserAuthData As New CUserAuthData
        ''' <summary>
        ''' New records start as NotRegistered, so IsEntry, IsEdited, IsError and IsExist all return
        ''' False until the flag is changed.
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered
        ''' <summary>
        ''' Kept as the text of a Boolean ("False" here) so it serializes as a string;
        ''' IsExecuteCounterClear converts it in both directions.
        ''' </summary>
        Private myExecuteCounterClear As String = CStr(False)

#Region "Property"
        Public Property AuthUserSetting() As CAuthUserSetting
            Get
                Return myAuthUserSetting
            End Get
            Set(ByVal value As CAuthUserSetting)
                myAuthUserSetting = value
            End Set
        End Property

        Public Property AuthCounter() As CAuthCounter
            Get
                Return myAuthCounter
            End Get
            Set(ByVal value As CAuthCounter)
                myAuthCounter = value
            End Set
        End Property

        Public Property UserAuthData() As CUserAuthData
            Get
                Return myUserAuthData
            End Get
            Set(ByVal value As CUserAuthData)
                myUserAuthData = value
            End Set
        End Property

        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' Raw text form of the counter-clear flag. Setting text that CBool cannot read makes a
        ''' later IsExecuteCounterClear read throw InvalidCastException.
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

#Region "Constructor"
        Public Sub New()
        End Sub
#End Region

#Region "Copy Function"
        ''' <summary>
        ''' Builds an independent copy: the three member objects go through their own Copy methods,
        ''' while the flag, the counter-clear text and the display flag are assigned directly.
        ''' </summary>
        Public Function Copy() As CUserInfo

            Dim nRet As New CUserInfo()

            With nRet
                .AuthUserSetting = AuthUserSetting.Copy
                .AuthCounter = AuthCounter.Copy
                .UserAuthData = UserAuthData.Copy
                .EditFlag = EditFlag
                .ExecuteCounterClear = ExecuteCounterClear
                .IsDisplayValue = IsDisplayValue
            End With

            Return nRet

        End Function
#End Region

#Region "Equals function"
        ''' <summary>
        ''' Compares settings, counters, auth data and the counter-clear text in that order and
        ''' stops at the first difference. EditFlag and IsDisplayValue are not compared, so records
        ''' that differ only in edit state are equal. objInfo must not be Nothing because its
        ''' members are read directly.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CUserInfo) As Boolean
            With objInfo

                If Not AuthUserSetting.Equals(.AuthUserSetting) Then
                    Return False
                End If

                If Not AuthCounter.Equals(.AuthCounter) Then
                    Return False
                End If

                If Not UserAuthData.Equals(.UserAuthData) Then
                    Return False
                End If

                If Not ExecuteCounterClear.Equals(.ExecuteCounterClear) Then
                    Return False
                End If

            End With

            Return True

        End Function
#End Region

#Region "Default function"
        ''' <summary>
        ''' Resets settings and counters through their own SetDefault, the flag to NotRegistered,
        ''' counter-clear to "False" and display to True. UserAuthData is left unchanged.
        ''' </summary>
        Public Sub SetDefault()

            myAuthUserSetting.SetDefault()
            myAuthCounter.SetDefault()
            myEditFlag = EEditFlag.NotRegistered
            myExecuteCounterClear = CStr(False)
            myIsDisplay = True
        End Sub
#End Region

#Region "IsEntry"
        ''' <summary>
        ''' True for the four flags Registered, Modified, Appended and Deleted, so a record marked
        ''' Deleted still counts as an entry. Any other flag, including NotRegistered and the two
        ''' error flags, gives False.
        ''' </summary>
        Public Function IsEntry() As Boolean

            Select Case myEditFlag
                Case EEditFlag.Modified
                    Return True
                Case EEditFlag.Appended
                    Return True
                Case EEditFlag.Deleted
                    Return True
                Case EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function
#End Region

#Region "IsEdited"
        ''' <summary>
        ''' Same as IsEntry without Registered: only Modified, Appended and Deleted count as edits.
        ''' </summary>
        Public Function IsEdited() As Boolean

            Select Case myEditFlag
                Case EEditFlag.Modified
                    Return True
                Case EEditFlag.Appended
                    Return True
                Case EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function
#End Region

#Region "IsError"
        Public Function IsError() As Boolean

            Select Case myEditFlag
                Case EEditFlag.OnError
                    Return True
                Case EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function
#End Region

#Region "IsExist"
        Public Function IsExist() As Boolean
            ' Or evaluates both calls. IsEntry and IsError cover disjoint flags, so the result is
            ' True for any of their six flags and False for the rest, e.g. NotRegistered.
            Return IsEntry() Or IsError()
        End Function
#End Region

#Region "IsDeleted"
        Public Function IsDeleted() As Boolean

            Select Case myEditFlag
                Case EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function
#End Region

#Region "PropertyEx"
        ''' <summary>
        '''  Executes counter clear.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsExecuteCounterClear() As Boolean
            Get
                ' CBool parses the stored text; text it cannot convert throws
                ' InvalidCastException.
                Return CBool(myExecuteCounterClear)
            End Get
            Set(ByVal value As Boolean)
                myExecuteCounterClear = CStr(value)
            End Set
        End Property

        ''' <summary>For ScreenManagement Display User ManagementData information</summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsDisplayValue() As Boolean
            Get
                ' Backed by myIsDisplay, which SetDefault resets to True. Copy carries it over,
                ' but it is neither serialized nor compared by Equals.
                Return myIsDisplay
            End Get
            Set(ByVal value As Boolean)
                myIsDisplay = value
            End Set
        End Property
#End Region


#Region "Data Package Output Function / Variable"
        Private myIsDisplay As Boolean = True

        ''' <summary>
        ''' Package Format Data Name
        ''' </summary>
        Private Shared m_PackageDataName As New Collections.Specialized.StringCollection
        Private Shared m_AuthPackageDataName As New Collections.Specialized.StringCollection

        ''' <summary>
        ''' Runs once before the type is first used. The order of the Add calls fixes the header
        ''' column order, which lines up with the 31 fields GetPackageDataRecord writes and, for the
        ''' second list, the five fields of GetAuthDataPackageDataRecord.
        ''' </summary>
        Shared Sub New()
            m_PackageDataName.Add("AuthNo")
            m_PackageDataName.Add("UserType")
            m_PackageDataName.Add("Address")
            m_PackageDataName.Add("UserName")
            m_PackageDataName.Add("Password")
            m_PackageDataName.Add("ServerName")
            m_PackageDataName.Add("TrackID")
            m_PackageDataName.Add("TrackName")
            m_PackageDataName.Add("EnablePrint")
            m_PackageDataName.Add("EnablePrintSend")
            m_PackageDataName.Add("EnableScan")
            m_PackageDataName.Add("EnableCopy")
            m_PackageDataName.Add("EnableFaxSend")
            m_PackageDataName.Add("EnableBox")
            m_PackageDataName.Add("BoxNumberLimitOn")
            m_PackageDataName.Add("BoxNumberLimit")
            m_PackageDataName.Add("TotalPrintLimitOn")
            m_PackageDataName.Add("TotalPrintLimit")
            m_PackageDataName.Add("BwPrintLimitOn")
            m_PackageDataName.Add("BwPrintPrint")
            m_PackageDataName.Add("BwPrintLimit")
            m_PackageDataName.Add("ColorPrintLimitOn")
            m_PackageDataName.Add("ColorPrintPrint")
            m_PackageDataName.Add("ColorPrintLimit")
            m_PackageDataName.Add("ColorSend")
            m_PackageDataName.Add("EnableReferLevel")
            m_PackageDataName.Add("ReferLevel")
            m_PackageDataName.Add("EnableReferGroup")
            m_PackageDataName.Add("ReferGroupNoList")
            m_PackageDataName.Add("ReferGroupEnableList")
            m_PackageDataName.Add("EnableScanToUsb")

            ' The first auth column is named UserNo, but GetAuthDataPackageDataRecord fills it
            ' from UserAuthData.AuthNo.
            m_AuthPackageDataName.Add("UserNo")
            m_AuthPackageDataName.Add("DeviceAuthMethod")
            m_AuthPackageDataName.Add("CardType")
            m_AuthPackageDataName.Add("AuthDataSize")
            m_AuthPackageDataName.Add("AuthData")

        End Sub

        ''' <summary>
        ''' Joins the names with tabs and no trailing tab, e.g. A, B, C give
        ''' "A&lt;tab&gt;B&lt;tab&gt;C". The loop stops one short so the last name is appended
        ''' alone, which relies on the list being non-empty, as the shared constructor ensures.
        ''' </summary>
        Public Shared Function GetPackageHeader() As String
            Dim work As New System.Text.StringBuilder

            For offset As Integer = 0 To m_PackageDataName.Count - 2
                work.Append(m_PackageDataName(offset) & vbTab)
            Next
            work.Append(m_PackageDataName(m_PackageDataName.Count - 1))

            Return work.ToString
        End Function

        Public Shared Function GetAuthDataPackageHeader() As String
            Dim work As New System.Text.StringBuilder

            For offset As Integer = 0 To m_AuthPackageDataName.Count - 2
                work.Append(m_AuthPackageDataName(offset) & vbTab)
            Next
            work.Append(m_AuthPackageDataName(m_AuthPackageDataName.Count - 1))

            Return work.ToString
        End Function

        ''' <summary>
        ''' Writes one tab-separated line in the column order of GetPackageHeader. Values are joined
        ''' with VB's &amp; operator, so a Nothing string becomes an empty field, but every nested
        ''' settings object along the paths must exist.
        ''' </summary>
        Public Function GetPackageDataRecord() As String
            Dim work As New System.Text.StringBuilder

            work.Append(Me.AuthUserSetting.AuthNo & vbTab)
            work.Append(Me.AuthUserSetting.UserType & vbTab)
            work.Append(Me.AuthUserSetting.Address & vbTab)
            work.Append(Me.AuthUserSetting.UserName & vbTab)
            work.Append(Me.AuthUserSetting.Password & vbTab)
            work.Append(Me.AuthUserSetting.ServerName & vbTab)
            work.Append(Me.AuthUserSetting.TrackID & vbTab)
            work.Append(Me.AuthUserSetting.TrackName & vbTab)
            work.Append(Me.AuthUserSetting.FunctionLimit.EnablePrint & vbTab)
            work.Append(Me.AuthUserSetting.FunctionLimit.EnablePrintSend & vbTab)
            work.Append(Me.AuthUserSetting.FunctionLimit.EnableScan & vbTab)
            work.Append(Me.AuthUserSetting.FunctionLimit.EnableCopy & vbTab)
            work.Append(Me.AuthUserSetting.FunctionLimit.EnableFaxSend & vbTab)
            work.Append(Me.AuthUserSetting.FunctionLimit.EnableBox & vbTab)
            work.Append(Me.AuthUserSetting.BoxNumberLimit.LimitOn & vbTab)
            work.Append(Me.AuthUserSetting.BoxNumberLimit.Limit & vbTab)
            work.Append(Me.AuthUserSetting.TotalPrint.LimitOn & vbTab)
            work.Append(Me.AuthUserSetting.TotalPrint.Limit & vbTab)
            work.Append(Me.AuthUserSetting.BwPrint.LimitOn & vbTab)
            work.Append(Me.AuthUserSetting.BwPrint.Print & vbTab)
            work.Append(Me.AuthUserSetting.BwPrint.Limit & vbTab)
            work.Append(Me.AuthUserSetting.ColorPrint.LimitOn & vbTab)
            work.Append(Me.AuthUserSetting.ColorPrint.Print & vbTab)
            work.Append(Me.AuthUserSetting.ColorPrint.Limit & vbTab)
            work.Append(Me.AuthUserSetting.ColorSend.Send & vbTab)
            work.Append(Me.AuthUserSetting.ReferLicence.ReferLevelSetting.EnableReferLevel & vbTab)
            work.Append(Me.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel & vbTab)
            work.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.EnableReferGroup & vbTab)

            ' The refer-group list becomes two columns in list order: the group numbers joined by
            ' ":" and their Enable values joined the same way; e.g. groups 2 and 5 give "2:5". An
            ' empty list leaves both columns empty but still writes their tabs, keeping the column
            ' count at 31.
            Dim num As Integer = Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Count
            Dim nosb As New System.Text.StringBuilder
            For i As Integer = 0 To num - 2
                nosb.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(i).ReferGroupNo & ":")
            Next
            If num > 0 Then
                nosb.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(num - 1).ReferGroupNo)
            End If
            work.Append(nosb.ToString)
            work.Append(vbTab)

            Dim ensb As New System.Text.StringBuilder
            For i As Integer = 0 To num - 2
                ensb.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(i).Enable & ":")
            Next
            If num > 0 Then
                ensb.Append(Me.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(num - 1).Enable)
            End If
            work.Append(ensb.ToString)
            work.Append(vbTab)

            work.Append(Me.AuthUserSetting.FunctionLimit.EnableScanToUsb)
            Return work.ToString()
        End Function

        ''' <summary>
        ''' Writes one auth-data line with AuthNo, DeviceAuthMethod, CardType, the data size and the
        ''' converted AuthData, tab-separated in header order.
        ''' </summary>
        Public Function GetAuthDataPackageDataRecord() As String
            Dim work As New System.Text.StringBuilder
            Dim dataLen As Integer = 0
            If Me.UserAuthData.AuthData IsNot Nothing Then
                ' The size is half the character count, so 16 characters give 8. CInt rounds
                ' halves to even, so an odd length of 5 gives 2 and 7 gives 4. Nothing gives 0.
                dataLen = CInt(Me.UserAuthData.AuthData.Length / 2)
            End If

            work.Append(Me.UserAuthData.AuthNo & vbTab)
            work.Append(Me.UserAuthData.DeviceAuthMethod & vbTab)
            work.Append(Me.UserAuthData.CardType & vbTab)
            work.Append(dataLen & vbTab)
            work.Append(CDataUtility.ConvertHexDataToMimeData(Me.UserAuthData.AuthData))

            Return work.ToString()
        End Function
        ''' <summary>AuthData Check</summary>
        Public Function HasAuthData(ByVal deviceAuthType As AuthDataTypeEnum) As Boolean
            ' Returns False when there is no auth-data object, no data, or the type is None.
            ' Otherwise the unit count (half the character count) must be 376 for Biometric, 8 for
            ' Felica or 4 for Mifare, and any other type passes with data of any length. E.g. 16
            ' characters give 8, so Felica passes and Mifare fails.
            If UserAuthData Is Nothing Then
                Return False
            End If
            If UserAuthData.AuthData Is Nothing OrElse UserAuthData.AuthData.Length = 0 Then
                Return False
            End If
            If deviceAuthType = AuthDataTypeEnum.None Then
                Return False
            End If
            Dim regDataLen As Integer = CInt(UserAuthData.AuthData.Length / 2)
            Select Case deviceAuthType
                Case AuthDataTypeEnum.Biometric
                    If regDataLen <> 376 Then
                        Return False
                    End If
                Case AuthDataTypeEnum.Felica
                    If regDataLen <> 8 Then
                        Return False
                    End If
                Case AuthDataTypeEnum.Mifare
                    If regDataLen <> 4 Then
                        Return False
                    End If
            End Select
            Return True
        End Function

#End Region

    End Class


    ''' <summary>
    ''' Typed list of CUserInfo over CollectionBase, serialized in the DataObjectV40.Device.UserAuth
    ''' XML namespace. ICopyPastable is implemented by the members at the end.
    ''' </summary>
    <System.Xml.Serialization.XmlType(NameSpace:="DataObjectV40.Device.UserAuth")> _
    Public Class CUserInfoCollection
        Inherits CollectionBase
        Implements ICopyPastable

#Region "Constructor"
        Public Sub New()
        End Sub
#End Region

#Region "Item"
        Default Public Property Item(ByVal index As Integer) As CUserInfo
            Get
                Return CType(List(index), CUserInfo)
            End Get
            Set(ByVal value As CUserInfo)
                List(index) = value
            End Set
        End Property
#End Region

#Region "Add. Remove..."
        ''' <summary>
        ''' Returns the index of the added item. Duplicates are accepted, while CollectionBase
        ''' validation rejects Nothing with ArgumentNullException.
        ''' </summary>
        Public Function Add(ByVal value As CUserInfo) As Integer

            Return (List.Add(value))

        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains go through Object.Equals, which CUserInfo does not
        ''' override, so they find only the same instance, not an equal copy.
        ''' </summary>
        Public Function IndexOf(ByVal value As CUserInfo) As Integer

            Return (List.IndexOf(value))

        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CUserInfo)

            List.Insert(index, value)

        End Sub

        Public Sub Remove(ByVal value As CUserInfo)

            List.Remove(value)

        End Sub

        Public Function Contains(ByVal value As CUserInfo) As Boolean

            Return (List.Contains(value))

        End Function
#End Region

#Region "Copy function."
        Public Function Copy() As CUserInfoCollection
            Dim objRet As New CUserInfoCollection
            Dim i As Integer

            For i = 0 To Count - 1
                objRet.Add(Me(i).Copy)
            Next

            Return objRet
        End Function
#End Region

#Region "Equals function."
        ''' <summary>
        ''' Equal only when both hold the same number of items and each pair at the same position is
        ''' equal by CUserInfo.Equals. Order matters, edit flags are not compared, and Nothing gives
        ''' False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CUserInfoCollection) As Boolean
            Dim i As Integer

            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Count Then
                Return False
            End If

            For i = 0 To Count - 1
                If objInfo.Item(i).Equals(Me(i)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function
#End Region

#Region "Find list by Authentication Unit Number"
        ''' <summary>
        ''' Linear search for the first record whose AuthNo text is numeric and converts to AuthNo.
        ''' Non-numeric values such as "" are skipped instead of throwing, and a stored "007"
        ''' matches 7. Returns Nothing when no record matches.
        ''' </summary>
        Public ReadOnly Property ItemByAuthNo(ByVal AuthNo As Integer) As CUserInfo
            Get
                Dim index As Integer
                For index = 0 To Count - 1
                    If IsNumeric(Me(index).AuthUserSetting.AuthNo) AndAlso CInt(Me(index).AuthUserSetting.AuthNo) = AuthNo Then
                        Return Me(index)
                    End If
                Next
                Return Nothing
            End Get
        End Property
#End Region

#Region "GetEntryCount. IsError. IsEdited.."

        ''' <summary>
        ''' Counts only Registered records; unlike IsEntry, Modified, Appended and Deleted records
        ''' are not counted.
        ''' </summary>
        Public Function GetEntryCount() As Integer
            Dim RetVal As Integer = 0

            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).EditFlag = EEditFlag.Registered Then
                    RetVal = RetVal + 1
                End If
            Next

            Return RetVal
        End Function

        ''' <summary>
        ''' True as soon as any item is in an error state; an empty collection gives False.
        ''' </summary>
        Public Function IsError() As Boolean

            For i As Integer = 0 To Count - 1
                If Me.Item(i).IsError Then
                    Return True
                End If
            Next

            Return False

        End Function

        Public Function IsEdited() As Boolean

            For i As Integer = 0 To Count - 1
                If Me.Item(i).IsEdited Then
                    Return True
                End If
            Next

            Return False

        End Function
#End Region

#Region "CardID Duplicate check"
        ''' <summary>
        ''' Compares CardAuthID with the AuthData of every other record, skipping the one at listIdx
        ''' and any marked Deleted. It returns False at the first match and True when none matches,
        ''' so True means no other live record holds the value. A listIdx outside the list, such as
        ''' -1, checks every record.
        ''' </summary>
        Public Function IsCardIdDuplicate(ByVal listIdx As Integer, ByVal CardAuthID As String) As Boolean
            For i As Integer = 0 To Me.Count - 1
                If i <> listIdx Then
                    If Me.Item(i).IsDeleted Then
                        Continue For
                    End If
                    If Me.Item(i).UserAuthData.AuthData = CardAuthID Then
                        Return False
                    End If
                End If
            Next
            Return True
        End Function
#End Region

#Region "VersionKey()"
        ''' <summary>
        ''' Fixed key naming this data-object version for ICopyPastable.
        ''' </summary>
        Public Function VersionKey() As String Implements ICopyPastable.VersionKey
            Return "DataObjectV40"
        End Function
#End Region
#Region "Clone()"
        Public Function Clone() As Object Implements ICopyPastable.Clone
            Return Me.Copy()
        End Function
#End Region
#Region "GetObjectData()"
        ''' <summary>
        ''' Records only the type in the serialization info; no item data is added.
        ''' </summary>
        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements ICopyPastable.GetObjectData
            info.SetType(GetType(CUserInfoCollection))
        End Sub
#End Region
#Region "DataCount"
        Public Function DataCount() As Integer Implements ICopyPastable.DataCount
            Return Me.Count
        End Function
#End Region

    End Class

End Namespace
