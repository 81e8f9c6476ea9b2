Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' Class for Content in Admin Setting
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="ContentInfo")> _
    Public Class CContentSetting
        ''' <summary>
        ''' All four members are saved to XML under the type name ContentInfo. Entry holds
        ''' "True"/"False" as written by CStr, and EditFlag starts at NotRegistered.
        ''' </summary>
        Private myContentNo As String = ""
        Private myEntry As String = CStr(False)
        Private myContent As String = ""
        Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered

        ''' <summary>
        ''' Gets or sets Content No.
        ''' </summary>
        ''' <value>only for data bind</value>
        ''' <returns>Content No.</returns>
        ''' <remarks></remarks>
        Public Property ContentNo() As String
            Get
                Return myContentNo
            End Get
            Set(ByVal Value As String)
                myContentNo = Value
            End Set
        End Property


        ''' <summary>
        ''' Gets or sets entry value.
        ''' </summary>
        ''' <value>only for data bind</value>
        ''' <returns>True if register. False if not register.</returns>
        ''' <remarks></remarks>
        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal Value As String)
                myEntry = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets Content value.
        ''' </summary>
        ''' <value>only for data bind</value>
        ''' <returns>Content value</returns>
        ''' <remarks></remarks>
        Public Property Content() As String
            Get
                Return myContent
            End Get
            Set(ByVal Value As String)
                myContent = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets Edit flag
        ''' </summary>
        ''' <value>only for data bind</value>
        ''' <returns>Edit flag</returns>
        ''' <remarks></remarks>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' Deep copy of CContentSetting
        ''' </summary>
        ''' <returns>Copied CContentSetting</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CContentSetting
            ' Copy carries EditFlag over even though Equals does not compare it.
            Dim objTmp As New CContentSetting()
            With objTmp
                .ContentNo = ContentNo
                .Entry = Entry
                .Content = Content
                .EditFlag = EditFlag
            End With
            Return objTmp
        End Function


        ''' <summary>
        ''' Compare the property with specified object's.
        ''' </summary>
        ''' <param name="objInfo">Specified object to be compared</param>
        ''' <returns>If all property values are equal, returns True. Otherwise, returns False</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CContentSetting) As Boolean
            ' objInfo must not be Nothing. Entry is compared through IsEntry, so "true" and "True"
            ' match here, but an Entry string that CBool cannot parse throws. EditFlag is not
            ' compared.
            With objInfo
                If Me.ContentNo.Equals(.ContentNo) = False Then
                    Return False
                End If
                If Me.IsEntry.Equals(.IsEntry) = False Then
                    Return False
                End If
                If Me.Content.Equals(.Content) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Set default value
        ''' </summary>
        ''' <param name="_DoInit">SET TRUE IF INIT MODE</param>
        ''' <remarks></remarks>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' With _DoInit False, only Entry and Content are reset. ContentNo and EditFlag keep
            ' their values, so the entry keeps its number and edit state.
            If (_DoInit = True) Then
                myContentNo = ""
                myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            End If

            myEntry = CStr(False)
            myContent = ""
        End Sub

        ''' <summary>
        ''' Check if content number is default value
        ''' </summary>
        ''' <param name="strDefaultNo">Content number</param>
        ''' <returns>If default return True. Otherwise, return False</returns>
        ''' <remarks></remarks>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean

            ' Both numbers are compared as integers, so "03" equals "3". CInt rounds, so "2.6"
            ' equals "3". A non-numeric or Nothing value on either side returns False instead of
            ' throwing, but a value beyond Integer range makes CInt throw OverflowException.
            If IsNumeric(myContentNo) = False Then
                Return False
            End If

            If IsNumeric(strDefaultNo) = False Then
                Return False
            End If

            If CInt(myContentNo) = CInt(strDefaultNo) Then
                Return True
            End If

            Return False

        End Function

        ''' <summary>
        ''' Check if it's registered
        ''' </summary>
        ''' <returns>If registered return True. Otherwise, return False</returns>
        ''' <remarks></remarks>
        Public Function IsEntryByFlag() As Boolean

            ' Deleted, NotRegistered and the error flags never count as registered. For the three
            ' listed flags, Entry must also read True.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Registered
                    If IsEntry = True Then Return True Else Return False
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' Check if the content was edited
        ''' </summary>
        ''' <returns>If edited return True. Otherwise, return False</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean

            ' Registered alone is not counted as an edit, but Deleted is.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' check for error object
        ''' </summary>
        ''' <returns>If error return True. Otherwise, return False</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean

            ' Both error kinds count, including OnErrorDuplicate.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' Check if it exists (register, edit and error)
        ''' </summary>
        ''' <returns>If exists return True. Otherwise, return False.</returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean

            ' Or evaluates both sides, so IsError runs even when IsEntryByFlag is True. An entry
            ' in an error state counts as existing regardless of Entry.
            Dim bRet As Boolean = Me.IsEntryByFlag Or Me.IsError

            Return bRet

        End Function

        ''' <summary>
        ''' Gets or sets whether the content was registered or not.
        ''' </summary>
        ''' <value>True if registered, False if not.</value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsEntry() As Boolean
            Get
                ' An empty or non-boolean Entry throws InvalidCastException. SetDefault always
                ' leaves it as "False".
                Return CBool(myEntry)
            End Get
            Set(ByVal Value As Boolean)
                myEntry = CStr(Value)
            End Set
        End Property


        ''' <summary>
        ''' Set Empty to Content
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub ClearData()
            ' Only Content is cleared. Entry, ContentNo and EditFlag stay, so IsEntryByFlag can
            ' still return True for an entry with empty content.
            Me.Content = ""
        End Sub

    End Class


End Namespace
