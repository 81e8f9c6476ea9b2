' Data objects for storing mailbox-style "box" settings, all shaped for XML serialization through
' their XmlType attributes. CBoxInfo holds one box's settings, mostly as text, plus an edit-state
' flag. Three list types (bulletin board, relay and user) hold CBoxInfo items. Each of these types
' builds a deep copy by calling Copy down its nested objects, and compares by value by calling
' Equals down the same chain. CUserBoxList adds lookups by ID, owner and track ID, and a search
' for unused box numbers. CBoxInfo can also write itself as one tab-separated row under a fixed
' header, and CSystemBoxConfiguration groups five sets of enable and document-count settings.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine

Namespace Box

    ''' <summary>
    ''' Boxå±æ§ã¯ã©ã¹
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="BoxInfo")> _
    Public Class CBoxInfo

        ''' <summary>
        ''' Kept as text, but GetEmptyBoxId converts it with Convert.ToInt64, so every box in a
        ''' CUserBoxList must hold integer text here before that search runs. ItemByBoxId treats ""
        ''' and "0" as "no ID".
        ''' </summary>
        Private myBoxID As String = ""
        Private myName As String = ""
        Private myComInf As New CCommonBoxInf
        Private myPassword As String = ""
        ''' <summary>
        ''' A new box reports "Other" as its search key until a caller sets one.
        ''' </summary>
        Private mySearchKey As String = "Other"
        ''' <summary>
        ''' The flag is kept as the text "False" rather than a Boolean, and it is compared as text
        ''' in Equals.
        ''' </summary>
        Private myWellUse As String = "False"
        Private myCommunicationPassword As String = ""
        ''' <summary>
        ''' The lifetime is text with a default of "0". GetPackageDataRecord does not write it; it
        ''' leaves the lifetime columns empty.
        ''' </summary>
        Private myLifeTime As String = "0"
        Private myCreateInf As New CCreateInf
        Private myValidPassword As String = ""
        Private myNumberOfFile As String = ""
        Private myServerName As String = ""
        Private myTrackID As String = ""
        ''' <summary>
        ''' A new box starts as NotRegistered, which makes IsEntry, IsEdited, IsError, IsExist and
        ''' IsDeleted all return False. Copy does not carry this field over, and Equals does not
        ''' compare it.
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered
        ''' <summary>
        ''' Holds the text "On" or "Off". IsGenFormatAutoCnv is the Boolean view of it and is
        ''' XmlIgnore, so only this string form reaches the XML.
        ''' </summary>
        Private myGenFormatAutoCnv As String = COMMON_OFF
        ''' <summary>
        ''' Same On/Off text scheme as the field above, with IsSmbEncryption as its Boolean view.
        ''' </summary>
        Private mySmbEncryption As String = COMMON_OFF

        ''' <summary>
        ''' These two constants are the only values that the Boolean setters ever write. The Boolean
        ''' getters compare against COMMON_ON exactly, so case matters.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' ãã¯ã¹ID
        ''' </summary>
        Public Property BoxID() As String
            Get
                Return Me.myBoxID
            End Get
            Set(ByVal value As String)
                Me.myBoxID = value
            End Set
        End Property

        ''' <summary>
        ''' ãã¯ã¹å
        ''' </summary>
        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal value As String)
                Me.myName = value
            End Set
        End Property

        ''' <summary>
        ''' å±éãã¯ã¹å±æ§
        ''' </summary>
        Public Property ComInf() As CCommonBoxInf
            Get
                Return Me.myComInf
            End Get
            Set(ByVal value As CCommonBoxInf)
                ' Accepts Nothing without complaint, but Copy and Equals call methods on this
                ' object, so a box holding Nothing here throws NullReferenceException in both.
                Me.myComInf = value
            End Set
        End Property

        ''' <summary>
        ''' ãã¹ã¯ã¼ã
        ''' </summary>
        Public Property Password() As String
            Get
                Return Me.myPassword
            End Get
            Set(ByVal value As String)
                Me.myPassword = value
            End Set
        End Property

        ''' <summary>
        ''' SearchKey
        ''' </summary>
        Public Property SearchKey() As String
            Get
                Return Me.mySearchKey
            End Get
            Set(ByVal value As String)
                Me.mySearchKey = value
            End Set
        End Property

        ''' <summary>
        ''' Wellä½¿ç¨å¯¾è±¡
        ''' </summary>
        Public Property WellUse() As String
            Get
                Return Me.myWellUse
            End Get
            Set(ByVal value As String)
                Me.myWellUse = value
            End Set
        End Property

        ''' <summary>
        ''' ç¸æã·ã³ãã¿ãã¤éä¿¡ãã¹ã¯ã¼ã
        ''' </summary>
        Public Property CommunicationPassword() As String
            Get
                Return Me.myCommunicationPassword
            End Get
            Set(ByVal value As String)
                Me.myCommunicationPassword = value
            End Set
        End Property

        ''' <summary>
        ''' ãã¯ã¹ã®æ¹ç¨®
        ''' </summary>
        Public Property LifeTime() As String
            Get
                Return Me.myLifeTime
            End Get
            Set(ByVal value As String)
                Me.myLifeTime = value
            End Set
        End Property

        ''' <summary>
        ''' åéããã¯ã¹ä½æè
        ''' </summary>
        Public Property CreateInf() As CCreateInf
            Get
                Return Me.myCreateInf
            End Get
            Set(ByVal value As CCreateInf)
                ' Like ComInf, a Nothing value here makes Copy, Equals and GetPackageDataRecord
                ' throw, since each of them reads through this object.
                Me.myCreateInf = value
            End Set
        End Property

        ''' <summary>
        ''' ä¸ä½ãã¯ã¹ãã¹ã¯ã¼ãå©ç¨è¨±å¯
        ''' </summary>
        Public Property ValidPassword() As String
            Get
                Return Me.myValidPassword
            End Get
            Set(ByVal value As String)
                Me.myValidPassword = value
            End Set
        End Property

        ''' <summary>
        ''' ãã¹ã¯ã¼ãå©ç¨è¨±å¯ æ§ã¼å±å³ãã¡ã¤ã«æ°ãæ¢ããã
        ''' </summary>
        Public Property NumberOfFile() As String
            Get
                Return Me.myNumberOfFile
            End Get
            Set(ByVal value As String)
                Me.myNumberOfFile = value
            End Set
        End Property

        ''' <summary>
        ''' åéãã§è¨å®ãç·ããã¦éä¿¡åæ§ã¼ç¸ææ§ã»ã¼ãåææ§ã¼å±éãã¯ã¹åã
        ''' </summary>
        Public Property ServerName() As String
            Get
                Return Me.myServerName
            End Get
            Set(ByVal value As String)
                Me.myServerName = value
            End Set
        End Property

        ''' <summary>
        ''' ãã©ãã­ã³ã°ã®ã«ã¹ã¿ã éä¿¡æã®ãã©ãã­ã³ã°ãã­ã°ã«ä½¿ãã¯ã¹IDã¨ã¼ã¶ã¼åãæ§ã¼æ§ã»ã¼ãã©ãã·ã¥ã­ã¼: sc_field19
        ''' </summary>
        Public Property TrackID() As String
            Get
                Return Me.myTrackID
            End Get
            Set(ByVal value As String)
                Me.myTrackID = value
            End Set
        End Property

        ''' <summary>
        ''' No XmlIgnore here, so the edit state is serialized together with the other public
        ''' properties, even though Copy and Equals leave it out.
        ''' </summary>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return Me.myEditFlag
            End Get
            Set(ByVal value As CEnumDefine.EEditFlag)
                Me.myEditFlag = value
            End Set
        End Property


        ''' <summary>
        ''' ãã¡ã¤ã«å½¢å¼èªåå³æ
        ''' </summary>
        Public Property GenFormatAutoCnv() As String
            Get
                Return Me.myGenFormatAutoCnv
            End Get
            Set(ByVal value As String)
                Me.myGenFormatAutoCnv = value
            End Set
        End Property

        ''' <summary>
        ''' SMBã®å¼±ãæå·åã¢ã¼ãã®æå¹/ç¡å¹
        ''' </summary>
        Public Property SmbEncryption() As String
            Get
                Return Me.mySmbEncryption
            End Get
            Set(ByVal value As String)
                Me.mySmbEncryption = value
            End Set
        End Property

        ''' <summary>
        ''' ModelDATAåå¨ãã§ãã¯
        ''' </summary>
        ''' <returns>ModelDATAåå¨ç¶æ = True</returns>
        Public Function IsEntry() As Boolean
            ' True for the four states that mean the box has data: Registered, Modified, Appended
            ' and Deleted. NotRegistered, OnError, OnErrorDuplicate and any other value fall to
            ' Case Else and give False.
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return True
                Case CEnumDefine.EEditFlag.Appended
                    Return True
                Case CEnumDefine.EEditFlag.Deleted
                    Return True
                Case CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else   'CEnumDefine.EEditFlag.NotRegistered ãã®ä»
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' ãã¼ã¿ç·éã¨ã©ã¼ãã§ãã¯
        ''' </summary>
        ''' <returns>ãã¼ã¿ç·éã¨ã©ã¼ = True,ãã®ä» = False</returns>
        Public Function IsEdited() As Boolean
            ' Differs from IsEntry only by leaving out Registered. A box loaded unchanged is
            ' Registered, so it counts as an entry but not as edited.
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return True
                Case CEnumDefine.EEditFlag.Appended
                    Return True
                Case CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else  'ãã®ä»
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' ãã¼ã¿ç·éã¨ã©ã¼ãã§ãã¯
        ''' </summary>
        ''' <returns>ãã¼ã¿ç·éã¨ã©ã¼ = True,ãã®ä» = False</returns>
        Public Function IsError() As Boolean
            ' Only the two error states count here. A box in OnError is therefore neither an entry
            ' nor edited, yet IsExist still reports it.
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.OnError
                    Return True
                Case CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else  'ãã®ä»
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' (GUI/Application Layerç¨)ãã¼ã¿åå¨ (Ver.3.0)
        ''' </summary>
        ''' <returns>ãã¼ã¿åå¨(ç·éã¨ã©ã¼/å¦çä¸­)=True, ä¸è¨ä»¥å¤=False</returns>
        Public Function IsExist() As Boolean
            ' Or evaluates both calls with no short-circuit. The result is True for the four
            ' IsEntry states plus OnError and OnErrorDuplicate, and False for NotRegistered and
            ' any other value.
            Return Me.IsEntry Or Me.IsError
        End Function


        ''' <summary>
        ''' (GUI/Application Layerç¨)ãã¼ã¿åå¨(ç´ã¡ã«åé¤)
        ''' </summary>
        ''' <returns>ãã¼ã¿åå¨(ç´ã¡ã«åé¤)=True, ä¸è¨ä»¥å¤=False</returns>
        Public Function IsDeleted() As Boolean
            ' Deleted also counts for IsEntry, IsEdited and IsExist. Callers that must hide
            ' removed boxes need this separate check.
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' ãã¡ã¤ã«å½¢å¼èªåå³æ
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsGenFormatAutoCnv() As Boolean
            Get
                ' The getter has a side effect: a Nothing or empty field is written back as "Off".
                ' After the first read, the serialized text is "Off" rather than empty.
                If String.IsNullOrEmpty(Me.myGenFormatAutoCnv) Then
                    Me.myGenFormatAutoCnv = COMMON_OFF
                End If
                ' The comparison is ordinal and case-sensitive. "On" gives True, but "on", "ON" or
                ' "True" give False, while the string property still returns them unchanged.
                If Me.myGenFormatAutoCnv.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Only "On" or "Off" are written. Setting True and then reading GenFormatAutoCnv
                ' returns "On".
                If value Then
                    Me.myGenFormatAutoCnv = COMMON_ON
                Else
                    Me.myGenFormatAutoCnv = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' SMBã®å¼±ãæå·åã¢ã¼ãã®æå¹/ç¡å¹
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSmbEncryption() As Boolean
            Get
                ' Same normalization as IsGenFormatAutoCnv: an empty or Nothing field becomes
                ' "Off" on read, and only an exact "On" yields True.
                If String.IsNullOrEmpty(Me.mySmbEncryption) Then
                    Me.mySmbEncryption = COMMON_OFF
                End If
                If Me.mySmbEncryption.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.mySmbEncryption = COMMON_ON
                Else
                    Me.mySmbEncryption = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' ãã¯ã¹å±æ§ãå¦çå¾ã®ç¶æã«ããã
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' ãã®ãã¯ã¹å±æ§ã®ã¤ã³ã¹ã¿ã³ã¹ãä½æ
        ''' </summary>
        ''' <returns>æ°ããä½æããã¯ã¹å±æ§</returns>
        Public Function Copy() As CBoxInfo
            ' Builds a new box and copies the fields one by one. The two nested objects are copied
            ' through their own Copy, so changes to the result do not reach this instance.
            ' EditFlag is not assigned, so the copy starts as NotRegistered, and IsEntry on a copy
            ' returns False.
            Dim myNewObj As New CBoxInfo
            With myNewObj
                .BoxID = Me.BoxID
                .Name = Me.Name
                ' Calls into ComInf and CreateInf, so both must be non-Nothing, or Copy throws
                ' NullReferenceException.
                .ComInf = Me.ComInf.Copy()
                .Password = Me.Password
                .SearchKey = Me.SearchKey
                .WellUse = Me.WellUse
                .CommunicationPassword = Me.CommunicationPassword
                .LifeTime = Me.LifeTime
                .CreateInf = Me.CreateInf.Copy()
                .ValidPassword = Me.ValidPassword
                .NumberOfFile = Me.NumberOfFile
                .ServerName = Me.ServerName
                .TrackID = Me.TrackID
                .GenFormatAutoCnv = Me.GenFormatAutoCnv 'ãã¡ã¤ã«å½¢å¼èªåå³æ
                .SmbEncryption = Me.SmbEncryption       'SMBã®å¼±ãæå·åã¢ã¼ãã®æå¹/ç¡å¹
            End With
            Return myNewObj
        End Function

        ''' <summary>
        ''' ãã®ãã¯ã¹å±æ§ã¨ç­ãå¤ãæã£ã¦ãããã©ãããæ¯è¼
        ''' </summary>
        ''' <param name="objInfo">ãã¯ã¹å±æ§</param>
        ''' <returns>ç­ããã° true</returns>
        Public Function Equals(ByVal objInfo As CBoxInfo) As Boolean
            ' objInfo must not be Nothing, because reading .BoxID through it throws; only the list
            ' Equals methods check for Nothing. The comparison stops at the first unequal field.
            ' String comparison is ordinal and case-sensitive, and any field that is Nothing on
            ' this instance throws. EditFlag is not compared.
            With objInfo
                If Not Me.BoxID.Equals(.BoxID) Then Return False
                If Not Me.Name.Equals(.Name) Then Return False
                ' Equality of the nested objects is delegated to their own Equals methods, which
                ' in turn compare their own nested objects.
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
                If Not Me.GenFormatAutoCnv.Equals(.GenFormatAutoCnv) Then Return False 'ãã¡ã¤ã«å½¢å¼èªåå³æ
                If Not Me.SmbEncryption.Equals(.SmbEncryption) Then Return False       'SMBã®å¼±ãæå·åã¢ã¼ãã®æå¹/ç¡å¹
            End With
            Return True
        End Function

        ''' <summary>
        ''' Shared by all instances. The shared constructor fills it once, and the position of each
        ''' name sets the column order that GetPackageDataRecord must follow.
        ''' </summary>
        Private Shared m_PackageDataName As System.Collections.Specialized.StringCollection = New System.Collections.Specialized.StringCollection()

        ''' <summary>
        ''' Runs once, before the first use of any shared member or the first instance of CBoxInfo.
        ''' The list therefore always holds these ten names by the time GetPackageHeader reads it.
        ''' </summary>
        Shared Sub New()

            'åºå¤ãªãã¸ãªãã¼ã¿ã¯ãã´ãã§ä¿æ
            m_PackageDataName.Add("BoxInfoBoxID")
            ' The second column. GetPackageDataRecord puts CreateInf.UserName here, and the next
            ' two owner columns are left empty.
            m_PackageDataName.Add("BoxOwnerUserName")
            m_PackageDataName.Add("BoxOwnerServerIndex")
            m_PackageDataName.Add("BoxOwnerDirectServerName")
            m_PackageDataName.Add("CreateConditionAuto")
            m_PackageDataName.Add("BoxInfoBoxName")
            m_PackageDataName.Add("BoxInfoBoxPassword")
            m_PackageDataName.Add("BoxInfoSearchKey")
            m_PackageDataName.Add("BoxInfoLifeTime")
            m_PackageDataName.Add("BoxInfoLifeTimeMinute")

        End Sub

        ''' <summary>
        ''' ãã¼ã¿åãªã¹ããåå¾ãã
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks> ãã¼ã¿åèªè­ã¯ãããã¼ã¿åã§å®æ½ãã</remarks>
        Public Shared Function GetPackageHeader() As String

            ' Joins the column names with tabs, with no tab after the last one.
            Dim myHeader As New System.Text.StringBuilder()

            ' Stops at Count - 2 so that the last name can be added without a tab. With the ten
            ' names, indices 0 to 8 each get a trailing tab and index 9 is added bare, which gives
            ' nine tabs and ten columns.
            For index As Integer = 0 To m_PackageDataName.Count - 2
                myHeader.Append(m_PackageDataName(index) + vbTab)

            Next

            ' Reads index Count - 1. This depends on the list never being empty, which the shared
            ' constructor ensures by adding ten names.
            myHeader.Append(m_PackageDataName(m_PackageDataName.Count - 1))

            Return myHeader.ToString()

        End Function


        ''' <summary>
        ''' ãã¼ã¿åãªã¹ãããè¦ç´ ãåå¾ãã
        ''' </summary>
        ''' <returns></returns>
        Public Function GetPackageDataRecord() As String

            ' Writes one row for this box in the header's column order. Columns that the box has
            ' no data for are left empty.
            Dim myData As New System.Text.StringBuilder()

            ' First column, under BoxInfoBoxID.
            myData.Append(Me.BoxID + vbTab) 'ID
            myData.Append(Me.CreateInf.UserName + vbTab) 'ãã¯ã¹ä½æè
            ' Two empty columns that line up with BoxOwnerServerIndex and
            ' BoxOwnerDirectServerName.
            myData.Append(vbTab)    'ãã¯ã¹ä½æèã®ID
            myData.Append(vbTab)    'ãã¯ã¹ä½æèã®ã¢ãã¬ã¹å¸³ã®ã¨ã³ããªå
            ' Always writes Boolean.TrueString ("True") under CreateConditionAuto, whatever the
            ' box holds.
            myData.Append(Boolean.TrueString + vbTab)    'ãã¯ã¹ä½æèè¨­å®æ¹æ³
            ' The Name property goes under BoxInfoBoxName. ComInf.BoxName is not used for this
            ' row.
            myData.Append(Me.Name + vbTab)
            myData.Append(Me.Password + vbTab)
            myData.Append(Me.SearchKey + vbTab)
            ' Empty columns under BoxInfoLifeTime and BoxInfoLifeTimeMinute. The LifeTime property
            ' is not written.
            myData.Append(vbTab)    'ãã¯ã¹ã®å¯¿å½ã®ç¨®é¡
            ' Every field, including the last, is followed by a tab. Unlike the header, the row
            ' therefore ends with a tab.
            myData.Append(vbTab)    'ãã¯ã¹ã®å¯¿å½ æ¬

            Return myData.ToString()

        End Function

    End Class

    ''' <summary>
    ''' BulletinBoardBoxãªã¹ãã¯ã©ã¹
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV612.Device.Box")> _
    Public Class CBulletinBoardBoxList
        Inherits CollectionBase

        ''' <summary>
        ''' CBoxInfoã®ã³ã¬ã¯ã·ã§ã³ãåå¾ã»è¨­å®ãã
        ''' </summary>
        ''' <param name="index">æ·»å­</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                ' An index outside 0 to Count - 1 makes CollectionBase throw
                ' ArgumentOutOfRangeException. The CType cast assumes that every stored item is a
                ' CBoxInfo.
                Return CType(List.Item(index), CBoxInfo)
            End Get
            Set(ByVal value As CBoxInfo)
                List.Item(index) = value
            End Set
        End Property

        ''' <summary>
        ''' æ°è¦è¿½å 
        ''' </summary>
        ''' <param name="Value">è¿½å ãããªãã¸ã§ã¯ã</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal Value As CBoxInfo) As Integer
            ' Returns the zero-based position where the box was placed, which is the last
            ' position.
            Return List.Add(Value)
        End Function

        ''' <summary>
        ''' ã³ã¬ã¯ã·ã§ã³åã®ä½ç½®ãè¿ã
        ''' </summary>
        ''' <param name="Value">æ¤ç´¢ãããªãã¸ã§ã¯ã</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal Value As CBoxInfo) As Integer
            ' ArrayList matches items with Object.Equals(Object). CBoxInfo does not override it,
            ' so IndexOf, Contains and Remove match by reference: a Copy of a stored box is not
            ' found, even when CBoxInfo.Equals would call the two equal.
            Return List.IndexOf(Value)
        End Function

        ''' <summary>
        ''' ã³ã¬ã¯ã·ã§ã³ã«æ¯å®ã®ãªãã¸ã§ã¯ããæ¿å¥
        ''' </summary>
        ''' <param name="index">ãªãã¸ã§ã¯ãã®æ¿å¥ä½ç½®</param>
        ''' <param name="Value">æ¿å¥ãããªãã¸ã§ã¯ã</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal Value As CBoxInfo)
            List.Insert(index, Value)
        End Sub

        ''' <summary>
        '''  ãªãã¸ã§ã¯ã1ã¤åé¤
        ''' </summary>
        ''' <param name="Value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal Value As CBoxInfo)
            ' Removes the first item that is the same reference as Value. A box that is only equal
            ' in value stays, and no error is raised.
            List.Remove(Value)
        End Sub

        ''' <summary>
        '''  ãªãã¸ã§ã¯ãå­å¨å¤å®
        ''' </summary>
        ''' <param name="Value">å­å¨ç¢ºèªãããªãã¸ã§ã¯ã</param>
        ''' <returns>å­å¨ãã³ã¬ã¯ã·ã§ã³ã®å ´å trueãããã§ãªãå ´å falseã</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal Value As CBoxInfo) As Boolean
            ' Reference match as in IndexOf. Use Equals on items to test for equal content.
            Return List.Contains(Value)
        End Function

        ''' <summary>
        ''' ãã®BulletinBoardBoxListã³ã¬ã¯ã·ã§ã³ã®ã¤ã³ã¹ã¿ã³ã¹ãä½æ
        ''' </summary>
        ''' <returns>æ°ãããªã¸ã§ã¯ã</returns>
        Public Function Copy() As CBulletinBoardBoxList
            ' Deep copy: each item goes through CBoxInfo.Copy, so the new list shares no boxes
            ' with this one and every copied box is NotRegistered. A Nothing item would throw
            ' here.
            Dim myNewObj As New CBulletinBoardBoxList
            ' ã³ããã¼
            For index As Integer = 0 To Me.Count - 1
                myNewObj.Add(Me.Item(index).Copy)
            Next index
            Return myNewObj
        End Function

        ''' <summary>
        ''' ãã®BulletinBoardBoxListã³ã¬ã¯ã·ã§ã³ã¨ç­ããã©ãããæ¯è¼ãã
        ''' </summary>
        ''' <param name="objInfo">æ¯è¼å¯¾è±¡ãªãã¸ã§ã¯ã</param>
        ''' <returns>ç­ããã° true</returns>
        Public Function Equals(ByVal objInfo As CBulletinBoardBoxList) As Boolean

            ' Unlike CBoxInfo.Equals, this returns False for Nothing instead of throwing.
            If objInfo Is Nothing Then Return False
            ' Lists of different lengths differ. Two empty lists are equal.
            If Not objInfo.Count = Me.Count Then Return False

            For index As Integer = 0 To Me.Count - 1
                ' Compares position by position through CBoxInfo.Equals, so the same boxes in a
                ' different order compare unequal.
                If Not objInfo.Item(index).Equals(Me.Item(index)) Then
                    Return False
                End If
            Next

            Return True

        End Function


    End Class

    ''' <summary>
    ''' å±éãã¯ã¹å±æ§ã¯ã©ã¹
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV612.Device.Box")> _
    Public Class CCommonBoxInf

        ''' <summary>
        ''' Separate from CBoxInfo.Name. Only Copy and Equals touch this value in this code.
        ''' </summary>
        Private myBoxName As String = ""
        ''' <summary>
        ''' Created with each instance. Copy and Equals call into it, so replacing it with Nothing
        ''' breaks both.
        ''' </summary>
        Private myBoxAttribute As New CBoxAttribute

        ''' <summary>
        ''' ãã¯ã¹æ§å
        ''' </summary>
        Public Property BoxName() As String
            Get
                Return Me.myBoxName
            End Get
            Set(ByVal value As String)
                Me.myBoxName = value
            End Set
        End Property

        ''' <summary>
        ''' ãã¯ã¹å±æ§
        ''' </summary>
        Public Property BoxAttribute() As CBoxAttribute
            Get
                Return Me.myBoxAttribute
            End Get
            Set(ByVal value As CBoxAttribute)
                Me.myBoxAttribute = value
            End Set
        End Property

        ''' <summary>
        ''' å±éãã¯ã¹å±æ§ãå¦çå¾ã®ç¶æã«ããã
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' CCommonBoxInfã®ã¤ã³ã¹ã¿ã³ã¹ãä½æ
        ''' </summary>
        ''' <returns></returns>
        Public Function Copy() As CCommonBoxInf
            ' Copies the name and asks the attribute object for its own copy, so the result shares
            ' no mutable object with this one.
            Dim myInfo As New CCommonBoxInf
            With myInfo
                .BoxName = Me.BoxName
                .BoxAttribute = Me.BoxAttribute.Copy()
            End With
            Return myInfo
        End Function

        ''' <summary>
        ''' CCommonBoxInfã¨ç­ããã©ãããæ¯è¼ãã
        ''' </summary>
        ''' <param name="objInfo">æ¯è¼å¯¾è±¡ãªãã¸ã§ã¯ã</param>
        ''' <returns>ç­ããã° true</returns>
        Public Function Equals(ByVal objInfo As CCommonBoxInf) As Boolean
            ' objInfo must not be Nothing. BoxName is compared ordinally and case-sensitively,
            ' then the attribute comparison is delegated.
            With objInfo
                If Not Me.BoxName.Equals(.BoxName) Then Return False
                If Not Me.BoxAttribute.Equals(.BoxAttribute) Then Return False
            End With
            Return True

        End Function
    End Class

    ''' <summary>
    ''' ä½æèã¯ã©ã¹
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV612.Device.Box")> _
    Public Class CCreateInf

        ''' <summary>
        ''' ItemByOwner matches boxes on this value, and GetPackageDataRecord writes it as the owner
        ''' column.
        ''' </summary>
        Private myUserName As String = "" 'Boxä½æèã®ã¦ã¼ã¶ã¼å
        Private myCreatorName As String = ""
        ''' <summary>
        ''' Created with each instance. Copy calls Time.Copy and Equals calls Time.Equals, so it
        ''' must not be Nothing.
        ''' </summary>
        Private myTime As New CCommonTime

        ''' <summary>
        ''' ä½æã·ã³ãã¿æ§åï½¼ã¨ã¬ã¼æ§ã»ã¼æ§åï½²ã¼ãã¼åæ§ã»
        ''' </summary>
        Public Property UserName() As String
            Get
                Return Me.myUserName
            End Get
            Set(ByVal value As String)
                Me.myUserName = value
            End Set
        End Property

        ''' <summary>
        ''' ä½æã·ã³ãã¿æ§åï½³ã¼ãã¬ã¼æ§ã»ã¼æ§åï½ºã¼ãã¼åæ§ã»
        ''' </summary>
        Public Property CreatorName() As String
            Get
                Return Me.myCreatorName
            End Get
            Set(ByVal value As String)
                Me.myCreatorName = value
            End Set
        End Property

        ''' <summary>
        ''' ä½ææå»
        ''' </summary>
        Public Property Time() As CCommonTime
            Get
                Return Me.myTime
            End Get
            Set(ByVal value As CCommonTime)
                Me.myTime = value
            End Set
        End Property

        ''' <summary>
        ''' ä½æèå±æ§ãå¦çå¾ã®ç¶æã«ããã
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' ãã®ä½æèã¯ã©ã¹ã®ã¤ã³ã¹ã¿ã³ã¹ãä½æ
        ''' </summary>
        ''' <returns>æ°ããä½æããä½æèã¯ã©ã¹</returns>
        Public Function Copy() As CCreateInf

            ' Copies both names and a fresh copy of the time object.
            Dim myInfo As New CCreateInf

            With myInfo
                .UserName = Me.UserName
                .CreatorName = Me.CreatorName
                .Time = Me.Time.Copy()
            End With

            Return myInfo

        End Function

        ''' <summary>
        ''' ãã®ä½æèã¯ã©ã¹ã¨ç­ãå¤ãæã£ã¦ãããã©ãããæ¯è¼
        ''' </summary>
        ''' <param name="objInfo">ä½æèã¯ã©ã¹</param>
        ''' <returns>ç­ããã° true</returns>
        Public Function Equals(ByVal objInfo As CCreateInf) As Boolean

            ' objInfo must not be Nothing. The two names are compared ordinally, then the time
            ' comparison is delegated.
            With objInfo
                If Not Me.UserName.Equals(.UserName) Then Return False
                If Not Me.CreatorName.Equals(.CreatorName) Then Return False
                If Not Me.Time.Equals(.Time) Then Return False
            End With

            Return True

        End Function

    End Class

    ''' <summary>
    ''' Relayãã¯ã¹ãªã¹ãã¯ã©ã¹
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV612.Device.Box")> _
    Public Class CRelayBoxList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' CBoxInfoã®ã³ã¬ã¯ã·ã§ã³ãè¿ã
        ''' </summary>
        ''' <param name="index"></param>
        ''' <returns>CBoxInfoã«ãã£ã¹ãã</returns>
        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                ' Same typed wrapper as the other box lists: the cast assumes that stored items
                ' are CBoxInfo, and a bad index throws ArgumentOutOfRangeException.
                Return CType(List.Item(index), CBoxInfo)
            End Get
            Set(ByVal value As CBoxInfo)
                List.Item(index) = value
            End Set
        End Property

        ''' <summary>
        ''' ã³ã¬ã¯ã·ã§ã³ã«æ°ãããªãã¸ã§ã¯ããæå¾ã«è¿½å ãã
        ''' </summary>
        ''' <param name="Value">ã³ã¬ã¯ã·ã§ã³ã«è¿½å ããªãã¸ã§ã¯ã</param>
        ''' <returns>è¿½å ãã¦ç¾å¨å­å¨ãã¦ããæ°</returns>
        Public Function Add(ByVal Value As CBoxInfo) As Integer
            ' ArrayList.Add returns the zero-based index of the new item, which is one less than
            ' the new Count.
            Return List.Add(Value)
        End Function

        ''' <summary>
        ''' ã³ã¬ã¯ã·ã§ã³åã®ä½ç½®ãè¿ã
        ''' </summary>
        ''' <param name="Value">æ¤ç´¢ãããªãã¸ã§ã¯ã</param>
        ''' <returns>0ããã¼ã¹ã®ã¤ã³ãã¯ã¹</returns>
        Public Function IndexOf(ByVal Value As CBoxInfo) As Integer
            ' Reference match through Object.Equals, so a value-equal copy gives -1.
            Return List.IndexOf(Value)
        End Function

        ''' <summary>
        ''' ã³ã¬ã¯ã·ã§ã³ã«æ¯å®ã®ãªãã¸ã§ã¯ããæ¿å¥
        ''' </summary>
        ''' <param name="index">æ¿å¥ä½ç½®</param>
        ''' <param name="Value">æ¿å¥ãããªãã¸ã§ã¯ã</param>
        Public Sub Insert(ByVal index As Integer, ByVal Value As CBoxInfo)
            List.Insert(index, Value)
        End Sub

        ''' <summary>
        ''' å¼æ°ã§æå®ããããªãã¸ã§ã¯ã1ã¤ãåé¤ãã
        ''' </summary>
        ''' <param name="Value">åé¤ããªãã¸ã§ã¯ã</param>
        Public Sub Remove(ByVal Value As CBoxInfo)
            ' Removes the first item that is the same reference as Value. A value-equal copy is
            ' ignored.
            List.Remove(Value)
        End Sub

        ''' <summary>
        ''' å¼æ°ã§æå®ãããªãã¸ã§ã¯ããå­å¨ãããã©ãããè¿ã
        ''' </summary>
        ''' <param name="Value">å­å¨ãç¢ºèªãããªãã¸ã§ã¯ã</param>
        ''' <returns>å­å¨ãã³ã¬ã¯ã·ã§ã³ã®å ´åtrueãããã§ãªãå ´åfalseã</returns>
        Public Function Contains(ByVal Value As CBoxInfo) As Boolean
            ' Reference match as in IndexOf.
            Return List.Contains(Value)
        End Function

        ''' <summary>
        ''' CUserBoxListã®ã¤ã³ã¹ã¿ã³ã¹ãä½æãã
        ''' </summary>
        ''' <returns>æ°ãããªãã¸ã§ã¯ã</returns>
        Public Function Copy() As CRelayBoxList
            ' Deep copy through CBoxInfo.Copy, so every box in the new list starts as
            ' NotRegistered.
            Dim myNewObj As New CRelayBoxList
            For index As Integer = 0 To Me.Count - 1
                myNewObj.Add(Me.Item(index).Copy)
            Next index
            Return myNewObj
        End Function

        ''' <summary>
        ''' CUserBoxListã¨ç­ããã©ãããæ¯è¼ãã
        ''' </summary>
        ''' <param name="objInfo">æ¯è¼ãããªãã¸ã§ã¯ã</param>
        ''' <returns>ç­ããã°true</returns>
        Public Function Equals(ByVal objInfo As CRelayBoxList) As Boolean

            ' Nothing gives False rather than an exception.
            If objInfo Is Nothing Then Return False
            If Not objInfo.Count = Me.Count Then Return False

            For index As Integer = 0 To Me.Count - 1
                ' Order-sensitive, element-wise comparison by value through CBoxInfo.Equals.
                If Not objInfo.Item(index).Equals(Me.Item(index)) Then
                    Return False
                End If
            Next

            Return True

        End Function
    End Class

    ''' <summary>
    ''' ã·ã¹ãã Boxè¨­å®ã¯ã©ã¹
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV612.Device.Box")> _
    Public Class CSystemBoxConfiguration

        ''' <summary>
        ''' Five independent settings, each created with the instance. Copy and Equals call into
        ''' each one, so none may be set to Nothing.
        ''' </summary>
        Private myRevival As New CSystemBoxConfigurationSetting 'Revival (FAX, IFAX, Print)
        Private myPollingSend As New CSystemBoxConfigurationSetting 'PollingSend (FAX)
        Private myConfirmationPrint As New CSystemBoxConfigurationSetting 'ConfirmationPrint
        Private mySecretDocument As New CSystemBoxConfigurationSetting 'SecretDocument
        Private myForceMemoryReceive As New CSystemBoxConfigurationSetting 'ForceMemoryReceive

        ''' <summary>
        ''' å¾©å¸°ãã¯ã¹è¨­å®
        ''' </summary>
        Public Property Revival() As CSystemBoxConfigurationSetting
            Get
                Return Me.myRevival
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                Me.myRevival = value
            End Set
        End Property

        ''' <summary>
        ''' ãã¼ãªã³ã°éä¿¡ãã¯ã¹è¨­å®
        ''' </summary>
        Public Property PollingSend() As CSystemBoxConfigurationSetting
            Get
                Return Me.myPollingSend
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                Me.myPollingSend = value
            End Set
        End Property

        ''' <summary>
        ''' ééç¢ºèªå°å·ãã¯ã¹è¨­å®
        ''' </summary>
        Public Property ConfirmationPrint() As CSystemBoxConfigurationSetting
            Get
                Return Me.myConfirmationPrint
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                Me.myConfirmationPrint = value
            End Set
        End Property

        ''' <summary>
        ''' ç§å¯æ¸é¡ãã¯ã¹è¨­å®
        ''' </summary>
        Public Property SecretDocument() As CSystemBoxConfigurationSetting
            Get
                Return Me.mySecretDocument
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                Me.mySecretDocument = value
            End Set
        End Property

        ''' <summary>
        ''' å¼·å¶ã¡ã¢ãªåä¿¡ãã¯ã¹è¨­å®
        ''' </summary>
        Public Property ForceMemoryReceive() As CSystemBoxConfigurationSetting
            Get
                Return Me.myForceMemoryReceive
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                Me.myForceMemoryReceive = value
            End Set
        End Property

        ''' <summary>
        ''' ã·ã¹ãã Boxè¨­å®å±æ§ãå¦çå¾ã®ç¶æã«ããã
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' ãã®ã·ã¹ãã Boxè¨­å®å±æ§ã¯ã©ã¹ã®ã¤ã³ã¹ã¿ã³ã¹ãä½æ
        ''' </summary>
        ''' <returns>æ°ããä½æããã·ã¹ãã Boxè¨­å®å±æ§ã¯ã©ã¹</returns>
        Public Function Copy() As CSystemBoxConfiguration

            ' Deep copy: each of the five settings is copied through its own Copy.
            Dim myInfo As New CSystemBoxConfiguration
            With myInfo
                .Revival = Me.Revival.Copy()
                .PollingSend = Me.PollingSend.Copy()
                .ConfirmationPrint = Me.ConfirmationPrint.Copy()
                .SecretDocument = Me.SecretDocument.Copy()
                .ForceMemoryReceive = Me.ForceMemoryReceive.Copy()
            End With
            Return myInfo

        End Function

        ''' <summary>
        ''' ãã®ã·ã¹ãã Boxè¨­å®å±æ§ã¯ã©ã¹ã¨ç­ãå¤ãæã£ã¦ãããã©ãããæ¯è¼
        ''' </summary>
        ''' <param name="objInfo">ã·ã¹ãã Boxè¨­å®å±æ§ã¯ã©ã¹</param>
        ''' <returns>ç­ããã° true</returns>
        Public Function Equals(ByVal objInfo As CSystemBoxConfiguration) As Boolean

            ' objInfo must not be Nothing. The five settings are compared in order, and the first
            ' difference returns False.
            With objInfo
                If Not Me.Revival.Equals(.Revival) Then Return False
                If Not Me.PollingSend.Equals(.PollingSend) Then Return False
                If Not Me.ConfirmationPrint.Equals(.ConfirmationPrint) Then Return False
                If Not Me.SecretDocument.Equals(.SecretDocument) Then Return False
                If Not Me.ForceMemoryReceive.Equals(.ForceMemoryReceive) Then Return False
            End With

            Return True

        End Function

    End Class

    ''' <summary>
    ''' ã·ã¹ãã Boxè¨­å®æå ±
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV612.Device.Box")> _
    Public Class CSystemBoxConfigurationSetting

        ''' <summary>
        ''' All three values are text with a default of "". Nothing here converts or range-checks
        ''' them.
        ''' </summary>
        Private myEnable As String = ""
        Private myNumberOfDocument As String = ""
        Private myMaxNumberOfDocument As String = ""

        ''' <summary>
        ''' å¾©å¸°ãã¯ã¹ãå©ç¨å¯è½ã«ãã(True:å©ç¨å¯è½/False:å©ç¨ä¸å¯)
        ''' </summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' æå¹åè¨­å®ãã¦ãã¼ã¶ã¼ãã¯ã¹æ°
        ''' </summary>
        Public Property NumberOfDocument() As String
            Get
                Return Me.myNumberOfDocument
            End Get
            Set(ByVal value As String)
                Me.myNumberOfDocument = value
            End Set
        End Property

        ''' <summary>
        ''' æå¹åè¨­å®ãã¦ãã¼ã¶ã¼ãã¯ã¹æ°æå¤§å¤
        ''' </summary>
        Public Property MaxNumberOfDocument() As String
            Get
                Return Me.myMaxNumberOfDocument
            End Get
            Set(ByVal value As String)
                Me.myMaxNumberOfDocument = value
            End Set
        End Property

        ''' <summary>
        ''' ã·ã¹ãã Boxå®ç¾©è¨­å®å±æ§ãå¦çå¾ã®ç¶æã«ããã
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' ãã®ã·ã¹ãã Boxå®ç¾©è¨­å®ã¯ã©ã¹ã®ã¤ã³ã¹ã¿ã³ã¹ãä½æ
        ''' </summary>
        ''' <returns>æ°ããä½æãããã·ã¹ãã Boxå®ç¾©è¨­å®ã¯ã©ã¹</returns>
        Public Function Copy() As CSystemBoxConfigurationSetting

            ' Strings are copied by assignment, which leaves the copy independent, since .NET
            ' strings cannot be changed in place.
            Dim myInfo As New CSystemBoxConfigurationSetting
            With myInfo
                .Enable = Me.Enable
                .NumberOfDocument = Me.NumberOfDocument
                .MaxNumberOfDocument = Me.MaxNumberOfDocument
            End With
            Return myInfo

        End Function

        ''' <summary>
        ''' ãã®ã·ã¹ãã Boxè¨­å®å±æ§ã¯ã©ã¹ã¨ç­ãå¤ãæã£ã¦ãããã©ãããæ¯è¼
        ''' </summary>
        ''' <param name="objInfo">æ¯è¼å¯¾è±¡ã¨ãªã¼ãã¸ã§ã¯ã</param>
        ''' <returns>ç­ããã° true</returns>
        Public Function Equals(ByVal objInfo As CSystemBoxConfigurationSetting) As Boolean

            ' Ordinal, case-sensitive text comparison, so "True" and "true" differ. Any field that
            ' is Nothing on this instance throws.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.NumberOfDocument.Equals(.NumberOfDocument) Then Return False
                If Not Me.MaxNumberOfDocument.Equals(.MaxNumberOfDocument) Then Return False
            End With

            Return True
        End Function

    End Class

    ''' <summary>
    ''' åå°ãã¯ã¹ï¼åå±Boxï¼ãªã¹ãã¯ã©ã¹
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV612.Device.Box")> _
    Public Class CUserBoxList
        Inherits CollectionBase

        ''' <summary>
        ''' åå°ãã¯ã¹ã®åå²å®ç¾©ï¼DATAï¼ã®æ¦ç·(NOT NULL)
        ''' </summary>
        ''' <param name="index"></param>
        ''' <returns>åå°ãã¯ã¹å®ç¾©(CBoxInfo)ãè¿ã</returns>
        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                ' Typed wrapper over the base list. A bad index throws
                ' ArgumentOutOfRangeException.
                Return CType(List.Item(index), CBoxInfo)
            End Get
            Set(ByVal value As CBoxInfo)
                List.Item(index) = value
            End Set
        End Property

        ''' <summary>
        ''' æ°è¦è¿½å 
        ''' </summary>
        ''' <param name="Value">è¿½å ãããªãã¸ã§ã¯ã</param>
        ''' <returns></returns>
        Public Function Add(ByVal Value As CBoxInfo) As Integer
            ' Returns the zero-based index of the added box.
            Return List.Add(Value)
        End Function

        ''' <summary>
        ''' ã³ã¬ã¯ã·ã§ã³åã®ä½ç½®ãè¿ã
        ''' </summary>
        ''' <param name="Value">æ¤ç´¢ãããªãã¸ã§ã¯ã</param>
        ''' <returns></returns>
        Public Function IndexOf(ByVal Value As CBoxInfo) As Integer
            ' Reference match through Object.Equals, not CBoxInfo.Equals. The boxes returned by
            ' ItemByBoxId are copies, so they are not found here.
            Return List.IndexOf(Value)
        End Function

        ''' <summary>
        ''' ã³ã¬ã¯ã·ã§ã³ã«æ¯å®ã®ãªãã¸ã§ã¯ããæ¿å¥
        ''' </summary>
        ''' <param name="index">ãªãã¸ã§ã¯ãã®æ¿å¥ä½ç½®</param>
        ''' <param name="Value">æ¿å¥ãããªãã¸ã§ã¯ã</param>
        Public Sub Insert(ByVal index As Integer, ByVal Value As CBoxInfo)
            List.Insert(index, Value)
        End Sub

        ''' <summary>
        ''' ãªãã¸ã§ã¯ã1ã¤åé¤
        ''' </summary>
        ''' <param name="Value"></param>
        Public Sub Remove(ByVal Value As CBoxInfo)
            ' Removes by reference only. Passing a copy from ItemByBoxId leaves the list
            ' unchanged.
            List.Remove(Value)
        End Sub

        ''' <summary>
        ''' ãªãã¸ã§ã¯ãå­å¨å¤å®
        ''' </summary>
        ''' <param name="Value">å­å¨ç¢ºèªãããªãã¸ã§ã¯ã</param>
        ''' <returns>å­å¨ãã³ã¬ã¯ã·ã§ã³ã®å ´å trueãããã§ãªãå ´å falseã</returns>
        Public Function Contains(ByVal Value As CBoxInfo) As Boolean
            ' Reference match, so a copy gives False.
            Return List.Contains(Value)
        End Function


        ''' <summary>
        ''' ãã®CUserBoxListã³ã¬ã¯ã·ã§ã³ã®ã¤ã³ã¹ã¿ã³ã¹ä½æ
        ''' </summary>
        ''' <returns></returns>
        Public Function Copy() As CUserBoxList
            ' Deep copy through CBoxInfo.Copy. Edit states are not kept in the copy.
            Dim myNewObj As New CUserBoxList
            For index As Integer = 0 To Me.Count - 1
                myNewObj.Add(Me.Item(index).Copy)
            Next index
            Return myNewObj
        End Function


        ''' <summary>
        ''' CUserBoxListã¨ç­ããã©ãããæ¯è¼
        ''' </summary>
        ''' <param name="objInfo">CUserBoxListã³ã¬ã¯ã·ã§ã³</param>
        ''' <returns>ç­ããã° true</returns>
        Public Function Equals(ByVal objInfo As CUserBoxList) As Boolean

            ' Nothing gives False.
            If objInfo Is Nothing Then Return False
            If Not objInfo.Count = Me.Count Then Return False

            For index As Integer = 0 To Me.Count - 1
                ' Order-sensitive comparison of each pair by value.
                If Not objInfo.Item(index).Equals(Me.Item(index)) Then
                    Return False
                End If
            Next

            Return True

        End Function

        ''' <summary>
        ''' BoxIDãæå®IDæ°åã¾ã§ããªãã¸ç©ºãã¦ããæå®BoxIDåã®ãªã¹ãã«ã¯è¿½å ãæ§ã»å²ãå½ã¦å¯è½ãªBoxIDãåå¾ããæ§ã·ã¹ãã BoxID10000ã¾ã§ï¼ã§è¿ç­ã>
        ''' </summary>
        ''' <param name="MaxCount">å²ãå½ã¦å¯è½ãªBoxIDãMAXã©ãããæå®ãã</param>
        ''' <param name="BulletinBoardBoxIDList">é¤å¤ãã¼ã¿ã¹ãBoxIDãªã¹ãããã</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetEmptyBoxId(ByVal MaxCount As Integer, ByVal BulletinBoardBoxIDList As ArrayList) As ArrayList

            ' Gathers the numbers already in use in this list as boxed Long values.
            Dim myList As System.Collections.ArrayList = New System.Collections.ArrayList
            For index As Integer = 0 To Me.Count - 1
                ' Each BoxID must be integer text. Convert.ToInt64 throws FormatException for ""
                ' or non-numeric text and OverflowException beyond the Long range.
                myList.Add(Convert.ToInt64(Me.Item(index).BoxID))
            Next

            Dim ret As System.Collections.ArrayList = New System.Collections.ArrayList

            ' Tries candidates 1 to 10000 in ascending order, so the result is sorted and never
            ' holds 0 or any number above 10000.
            For index As Long = 1 To 10000
                ' ArrayList.Contains compares with Object.Equals on the boxed values. A boxed Long
                ' matches the boxed Long values built above.
                If Not myList.Contains(index) Then
                    ' The exclusion list must not be Nothing, and it must hold Long values: a
                    ' boxed Integer 5 or the string "5" does not equal a boxed Long 5, so those
                    ' entries would not exclude anything.
                    If Not BulletinBoardBoxIDList.Contains(index) Then
                        ret.Add(index)
                        ' Stops once MaxCount numbers are found. With boxes 1, 2 and 4, an
                        ' exclusion list holding 3L and MaxCount 2, the result is 5 and 6. A
                        ' MaxCount of 0 or less still returns one number, because the check comes
                        ' after the first Add.
                        If ret.Count >= MaxCount Then
                            Exit For
                        End If
                    End If
                End If
            Next
            ' Returns fewer than MaxCount numbers, or an empty list, when fewer free numbers exist
            ' in 1 to 10000.
            Return ret
        End Function

        ''' <summary>
        ''' æå®ããBoxIDã®Boxãè¿ã
        ''' </summary>
        ''' <param name="boxID"></param>
        ''' <returns></returns>
        Public Function ItemByBoxId(ByVal boxID As String) As CBoxInfo

            ' Nothing, "" and "0" count as no ID and give Nothing without searching.
            If boxID Is Nothing OrElse "".Equals(boxID) OrElse "0".Equals(boxID) Then
                Return Nothing
            End If

            ' Linear scan in list order. If two boxes share an ID, the first one wins.
            For Each Box As CBoxInfo In List

                ' Ordinal, case-sensitive match on the text, so "007" does not match "7" even
                ' though both parse to the same number.
                If boxID.Equals(Box.BoxID) Then
                    ' Returns a copy. Changes to it do not reach the list, and its EditFlag is
                    ' NotRegistered, whatever the stored box holds.
                    Return Box.Copy()
                End If

            Next
            ' Nothing also means "not found", so callers cannot tell a bad argument from a missing
            ' box.
            Return Nothing

        End Function

        ''' <summary>
        ''' æå®ããownerUserNameãæã£ã¦ããBoxã®ãªã¹ããè¿ã
        ''' </summary>
        ''' <param name="ownerUserName"></param>
        ''' <returns></returns>
        Public Function ItemByOwner(ByVal ownerUserName As String) As CUserBoxList

            ' Nothing, "" and "0" give Nothing. A valid owner with no boxes gives an empty list
            ' instead.
            If ownerUserName Is Nothing OrElse "".Equals(ownerUserName) OrElse "0".Equals(ownerUserName) Then
                Return Nothing
            End If

            ' New list of copies in the original order. Changing them does not change this list.
            Dim myList As New CUserBoxList

            For Each Box As CBoxInfo In List
                ' Ordinal, case-sensitive match on the creator's user name. A box whose CreateInf
                ' is Nothing throws here.
                If ownerUserName.Equals(Box.CreateInf.UserName) Then
                    myList.Add(Box.Copy())
                End If
            Next

            Return myList


        End Function

        ''' <summary>
        ''' ãã©ãã­ã³ã°ã®ã«ã¹ã¿ã éä¿¡æã®ãã©ãã­ã³ã°ãã­ã°
        ''' </summary>
        ''' <param name="trackID"></param>
        ''' <returns></returns>
        Public Function ItemByTrackID(ByVal trackID As String) As CUserBoxList

            ' Nothing, "" and "0" give Nothing. A valid track ID that matches no box gives an
            ' empty list.
            If trackID Is Nothing OrElse "".Equals(trackID) OrElse "0".Equals(trackID) Then
                Return Nothing
            End If

            Dim myList As New CUserBoxList

            For Each Box As CBoxInfo In List
                ' Ordinal, case-sensitive match. Every matching box is copied, not only the first.
                If trackID.Equals(Box.TrackID) Then
                    myList.Add(Box.Copy())
                End If
            Next

            Return myList

        End Function
        ''' <summary>
        ''' (GUI/Application Layerç¨) ãã¼ã¿ç·é
        ''' </summary>
        ''' <returns>ãã¼ã¿ç·éã¨ã©ã¼=True</returns>
        Public Function IsEdited() As Boolean
            ' True as soon as any box is Modified, Appended or Deleted. An empty list gives False.
            For index As Integer = 0 To Me.Count - 1
                If CType(Me.Item(index), CBoxInfo).IsEdited Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' (GUI/Application Layerç¨) ãã¼ã¿ç·éã¨ã©ã¼
        ''' </summary>
        ''' <returns>ãã¼ã¿ç·éã¨ã©ã¼=True</returns>
        Public Function IsError() As Boolean
            ' True as soon as any box is in OnError or OnErrorDuplicate. An empty list gives
            ' False.
            For index As Integer = 0 To Me.Count - 1
                If CType(Me.Item(index), CBoxInfo).IsError Then
                    Return True
                End If
            Next
            Return False
        End Function

    End Class


End Namespace
