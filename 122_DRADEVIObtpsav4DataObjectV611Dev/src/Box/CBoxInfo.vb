' Holds the stored settings of one box and can copy itself, compare itself, and write its package
' row. Most settings are strings. Two nested objects, ComInf and CreateInf, are created with the
' box and copied through their own Copy methods. EditFlag records the box's place in an edit
' cycle, and the Is* predicates read it. The header is built once by the shared constructor, and
' the rows come from GetPackageDataRecord. Both must keep the same column order. GenFormatAutoCnv
' and SmbEncryption are stored as "On"/"Off" strings, and the Boolean properties read and write
' those strings.
Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine

Namespace Box
    ''' <summary>
    ''' XmlSerializer writes this type under the name BoxInfo and writes every public read/write
    ''' property. The two Boolean wrappers near the end carry XmlIgnore, so only their string fields
    ''' reach the XML.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="BoxInfo")> _
    Public Class CBoxInfo
        'Box ID
        Public Property BoxID() As String
            Get
                Return myBoxID
            End Get
            Set(ByVal Value As String)
                myBoxID = Value
            End Set
        End Property
        Private myBoxID As String = ""

        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property
        Private myName As String = ""

        Public Property ComInf() As CCommonBoxInf
            Get
                Return myComInf
            End Get
            Set(ByVal Value As CCommonBoxInf)
                myComInf = Value
            End Set
        End Property
        Private myComInf As New CCommonBoxInf

        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property
        Private myPassword As String = ""

        Public Property SearchKey() As String
            Get
                Return mySearchKey
            End Get
            Set(ByVal Value As String)
                mySearchKey = Value
            End Set
        End Property
        ''' <summary>
        ''' A new box starts with the search key "Other", not an empty string.
        ''' </summary>
        Private mySearchKey As String = "Other"

        Public Property WellUse() As String
            Get
                Return myWellUse
            End Get
            Set(ByVal Value As String)
                myWellUse = Value
            End Set
        End Property
        ''' <summary>
        ''' WellUse is a string. A new box holds the text "False", not a Boolean.
        ''' </summary>
        Private myWellUse As String = "False"

        Public Property CommunicationPassword() As String
            Get
                Return myCommunicationPassword
            End Get
            Set(ByVal Value As String)
                myCommunicationPassword = Value
            End Set
        End Property
        Private myCommunicationPassword As String = ""

        'LifeTime 
        Public Property LifeTime() As String
            Get
                Return myLifeTime
            End Get
            Set(ByVal value As String)
                myLifeTime = value
            End Set
        End Property
        ''' <summary>
        ''' LifeTime is kept as text and starts at "0". Nothing here parses or checks it.
        ''' </summary>
        Private myLifeTime As String = "0"
        'LifeTime 

        Public Property CreateInf() As CCreateInf
            Get
                Return myCreateInf
            End Get
            Set(ByVal Value As CCreateInf)
                myCreateInf = Value
            End Set
        End Property
        Private myCreateInf As New CCreateInf

        Public Property ValidPassword() As String
            Get
                Return myValidPassword
            End Get
            Set(ByVal Value As String)
                myValidPassword = Value
            End Set
        End Property
        Private myValidPassword As String = ""

        Public Property NumberOfFile() As String  '"0" or Nothing is unknown
            Get
                Return myNumberOfFile
            End Get
            Set(ByVal Value As String)
                myNumberOfFile = Value
            End Set
        End Property
        Private myNumberOfFile As String = ""

        Public Property ServerName() As String
            Get
                Return myServerName
            End Get
            Set(value As String)
                myServerName = value
            End Set
        End Property
        Private myServerName As String = ""

        Public Property TrackID() As String
            Get
                Return Me.myTrackID
            End Get
            Set(ByVal value As String)
                Me.myTrackID = value
            End Set
        End Property
        Private myTrackID As String = ""

        Public Property EditFlag() As EEditFlag
            Get
                Return Me.myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property
        ''' <summary>
        ''' A new box starts as NotRegistered, so IsEntry, IsEdited, IsError and IsExist all return
        ''' False until the flag changes.
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered

        'GenFormatAutoCnv

        Public Property GenFormatAutoCnv() As String
            Get
                Return Me.myGenFormatAutoCnv
            End Get
            Set(ByVal Value As String)
                Me.myGenFormatAutoCnv = Value
            End Set
        End Property
        ''' <summary>
        ''' Use only COMMON_ON or COMMON_OFF here. IsGenFormatAutoCnv treats every string except
        ''' exactly "On" as off.
        ''' </summary>
        Private myGenFormatAutoCnv As String = COMMON_OFF

        'SmbEncryption

        Public Property SmbEncryption() As String
            Get
                Return mySmbEncryption
            End Get
            Set(ByVal Value As String)
                mySmbEncryption = Value
            End Set
        End Property
        Private mySmbEncryption As String = COMMON_OFF

        ''' <summary>
        ''' These two strings are compared with case-sensitive Equals, so "on" or "ON" in this field
        ''' reads as off.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        Public Sub New()
        End Sub

        ''' <summary>
        ''' ComInf and CreateInf are copied through their own Copy, so the new box does not share
        ''' them. EditFlag is copied as well.
        ''' </summary>
        Public Function Copy() As CBoxInfo
            ' Strings are immutable, so assigning them shares nothing that can change. ComInf and
            ' CreateInf are rebuilt through their Copy methods, so both must not be Nothing or
            ' this call throws NullReferenceException.
            Dim objBoxInfo As New CBoxInfo()

            With objBoxInfo
                .BoxID = Me.BoxID
                .Name = Me.Name
                .ComInf = Me.ComInf.Copy
                .Password = Me.Password
                .SearchKey = Me.SearchKey
                .WellUse = Me.WellUse
                .CommunicationPassword = Me.CommunicationPassword
                .LifeTime = Me.LifeTime
                .CreateInf = Me.CreateInf.Copy
                .ValidPassword = Me.ValidPassword
                .NumberOfFile = Me.NumberOfFile
                .ServerName = Me.ServerName
                .TrackID = Me.TrackID
                .EditFlag = Me.EditFlag
                .GenFormatAutoCnv = Me.GenFormatAutoCnv
                .SmbEncryption = Me.SmbEncryption
            End With

            Return objBoxInfo

        End Function

        ''' <summary>
        ''' Compares the fields in order with ordinal, case-sensitive String.Equals and returns at
        ''' the first mismatch. EditFlag is not compared, so two boxes that differ only in edit
        ''' state are equal. objInfo and every string on this instance must not be Nothing. This
        ''' method takes a CBoxInfo and does not override Object.Equals, so list IndexOf and
        ''' Contains still match by reference.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CBoxInfo) As Boolean

            With objInfo
                If Not Me.BoxID.Equals(.BoxID) Then Return False
                If Not Me.Name.Equals(.Name) Then Return False
                ' The nested objects are compared through their own Equals methods, so their
                ' fields decide the result here as well.
                If Not Me.ComInf.Equals(.ComInf) Then Return False
                If Not Me.Password.Equals(.Password) Then Return False
                If Not Me.SearchKey.Equals(.SearchKey) Then Return False
                If Not Me.WellUse.Equals(.WellUse) Then Return False
                If Not Me.CommunicationPassword.Equals(.CommunicationPassword) Then Return False
                If Not Me.LifeTime.Equals(.LifeTime) Then Return False
                If Not Me.CreateInf.Equals(.CreateInf) Then Return False
                If Not Me.ValidPassword.Equals(.ValidPassword) Then Return False
                If Not Me.NumberOfFile.Equals(.NumberOfFile) Then Return False
                If Not Me.ServerName.Equals(.ServerName) Then Return False
                If Not Me.TrackID.Equals(.TrackID) Then Return False
                If Not Me.GenFormatAutoCnv.Equals(.GenFormatAutoCnv) Then Return False
                If Not Me.SmbEncryption.Equals(.SmbEncryption) Then Return False
            End With

            Return True

        End Function

        'Box Package Data
        Private Shared m_PackageDataName As New System.Collections.Specialized.StringCollection

        ''' <summary>
        ''' Runs once, before the type is first used. The order of these Add calls fixes the column
        ''' order of the header, and GetPackageDataRecord must write its fields in the same order.
        ''' </summary>
        Shared Sub New()
            'Box Information
            m_PackageDataName.Add("BoxInfoBoxID")                    'Box ID
            m_PackageDataName.Add("BoxOwnerUserName")                'UserName
            m_PackageDataName.Add("BoxOwnerServerIndex")             'Server Index
            m_PackageDataName.Add("BoxOwnerDirectServerName")        'Server Name
            m_PackageDataName.Add("CreateConditionAuto")             'Automatic generation
            m_PackageDataName.Add("BoxInfoBoxName")                  'Box Name
            m_PackageDataName.Add("BoxInfoBoxPassword")              'Box Password
            m_PackageDataName.Add("BoxInfoSearchKey")                'Search Key
            m_PackageDataName.Add("BoxInfoLifeTime")                 'Life Time
            m_PackageDataName.Add("BoxInfoLifeTimeMinute")           'Elapsed Time for Life Time(Minutes)
            'Box Information
        End Sub

        'Box Package Data Header Return
        Public Shared Function GetPackageHeader() As String
            ' With the ten names added above, this builds the ten names separated by nine tabs.
            ' The last name is added without a trailing tab.
            Dim stbHead As New System.Text.StringBuilder

            Dim i As Integer
            ' The loop stops one short of the end so that the final name can be added without a
            ' tab. This assumes the collection is not empty, which the shared constructor ensures.
            For i = 0 To m_PackageDataName.Count - 2
                stbHead.Append(m_PackageDataName.Item(i) + vbTab)
            Next

            stbHead.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))

            Return stbHead.ToString()
        End Function

        'Box Package Data Row Return
        Public Function GetPackageDataRecord() As String
            Dim stbRec As New System.Text.StringBuilder


            ' Each field is followed by a tab, in header order. The owner column comes from
            ' CreateInf.UserName.
            stbRec.Append(Me.BoxID + vbTab)                                         'BoxID
            stbRec.Append(Me.CreateInf.UserName + vbTab)                        'UserName
            ' The ServerIndex and ServerName columns are written empty. The ServerName property is
            ' not used here.
            stbRec.Append(vbTab)                                                        'ServerIndex
            stbRec.Append(vbTab)                                                        'ServerName
            ' CreateConditionAuto is always written as "True" (Boolean.TrueString), whatever the
            ' box holds.
            stbRec.Append(Boolean.TrueString + vbTab)                               'CreateConditionAuto
            stbRec.Append(Me.Name + vbTab)                                          'BoxName
            stbRec.Append(Me.Password + vbTab)                                      'BoxPassword
            stbRec.Append(Me.SearchKey + vbTab)                                     'SearchKey
            ' The LifeTime and LifeTimeMinute columns are written empty. The LifeTime property is
            ' not read here.
            stbRec.Append(vbTab)                                                        'LifeTime
            stbRec.Append(vbTab)                                                        'LifeTimeMinutes

            Return stbRec.ToString()
        End Function

        Public Function IsEntry() As Boolean
            ' True for Modified, Appended, Deleted and Registered. False for NotRegistered and the
            ' two error states.
            Return Me.myEditFlag = EEditFlag.Modified OrElse _
                Me.myEditFlag = EEditFlag.Appended OrElse _
                Me.myEditFlag = EEditFlag.Deleted OrElse _
                Me.myEditFlag = EEditFlag.Registered
        End Function

        ''' <summary>
        ''' この項目が編集されているかを示す。
        ''' </summary>
        Public Function IsEdited() As Boolean
            ' Like IsEntry but without Registered, so a box that is registered and unchanged
            ' counts as an entry but not as edited.
            Return Me.myEditFlag = EEditFlag.Modified OrElse _
                Me.myEditFlag = EEditFlag.Appended OrElse _
                Me.myEditFlag = EEditFlag.Deleted
        End Function

        Public Function IsError() As Boolean
            Return Me.myEditFlag = EEditFlag.OnError OrElse _
                Me.myEditFlag = EEditFlag.OnErrorDuplicate
        End Function

        Public Function IsExist() As Boolean
            ' A box exists when it is an entry or in an error state. Or evaluates both calls,
            ' which is harmless because neither has side effects.
            Return Me.IsEntry() Or Me.IsError()
        End Function

        Public Function IsDeleted() As Boolean
            ' Only the Deleted flag returns True. A box still counts as an entry and as edited
            ' while it is Deleted.
            Select Case Me.myEditFlag
                Case EEditFlag.Deleted
                    Return True
            End Select
            Return False
        End Function

        'GenFormatAutoCnv

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsGenFormatAutoCnv() As Boolean
            Get
                ' Reading this property writes "Off" into the stored field when it is Nothing or
                ' empty, so a read can change what is later serialized.
                If String.IsNullOrEmpty(Me.myGenFormatAutoCnv) Then
                    Me.myGenFormatAutoCnv = COMMON_OFF
                End If
                If Me.myGenFormatAutoCnv.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The setter stores only the two constants, so a value round-tripped through this
                ' property is always "On" or "Off".
                If Value Then
                    Me.myGenFormatAutoCnv = COMMON_ON
                Else
                    Me.myGenFormatAutoCnv = COMMON_OFF
                End If
            End Set
        End Property

        'SmbEncryption

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSmbEncryption() As Boolean
            Get
                ' Same normalisation as the property above: reading turns an empty or Nothing
                ' field into "Off", and only exactly "On" reads as True.
                If String.IsNullOrEmpty(Me.mySmbEncryption) Then
                    Me.mySmbEncryption = COMMON_OFF
                End If
                If Me.mySmbEncryption.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.mySmbEncryption = COMMON_ON
                Else
                    Me.mySmbEncryption = COMMON_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
