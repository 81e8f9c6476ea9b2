Namespace Box
    ''' <summary>
    ''' Box attribute information
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV613.Device.Box")> _
    Public Class CBoxAttribute

#Region " Constants "
        ''' <summary>
        ''' Attribute[Private]
        ''' </summary>
        ''' <remarks></remarks>
        Public Const [Attribute_Private] As String = "Private"
        ''' <summary>
        ''' Attribute[Public]
        ''' </summary>
        ''' <remarks></remarks>
        Public Const [Attribute_Public] As String = "Public"
        ''' <summary>
        ''' Attribute[PrivateAndPublic]
        ''' </summary>
        ''' <remarks></remarks>
        Public Const [Attribute_PrivateAndPublic] As String = "PrivateAndPublic"
        ''' <summary>
        ''' Attribute[AllAttribute]
        ''' </summary>
        ''' <remarks></remarks>
        Public Const Attribute_AllAttribute As String = "AllAttribute"

        ''' <summary>
        ''' Attribute Group
        ''' </summary>
        ''' <remarks></remarks>
        Public Const [Attribute_Group] As String = "Group"
        ''' <summary>
        ''' Attribute[GroupAndPublic]
        ''' </summary>
        ''' <remarks></remarks>
        Public Const [Attribute_GroupAndPublic] As String = "GroupAndPublic"
        ''' <summary>
        ''' Attribute[GroupAndPrivate]
        ''' </summary>
        ''' <remarks></remarks>
        Public Const [Attribute_GroupAndPrivate] As String = "GroupAndPrivate"

        ''' <summary>
        ''' BoxType[User]
        ''' </summary>
        ''' <remarks></remarks>
        Public Const [BoxType_User] As String = "User"
        ''' <summary>
        ''' BoxType[Relay]
        ''' </summary>
        ''' <remarks></remarks>
        Public Const [BoxType_Relay] As String = "Relay"
        ''' <summary>
        ''' BoxType[BulletinBoard]
        ''' </summary>
        ''' <remarks></remarks>
        Public Const [BoxType_BulletinBoard] As String = "BulletinBoard"

#End Region

#Region " Values "
        ''' <summary>
        ''' Category[Functional]
        ''' </summary>
        ''' <remarks></remarks>
        Private myCategory As String = "Functional"
        ''' <summary>
        ''' BoxType
        ''' </summary>
        ''' <remarks></remarks>
        Private myBoxType As String = [BoxType_User]
        ''' <summary>
        ''' Attribute
        ''' </summary>
        ''' <remarks></remarks>
        Private myAttribute As String = [Attribute_Public]
#End Region

#Region " Properties "
        ''' <summary>
        ''' Category[Functional]
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Category() As String
            Get
                Return (myCategory)
            End Get
            Set(ByVal Value As String)
                myCategory = Value
            End Set
        End Property
        ''' <summary>
        ''' BoxType
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BoxType() As String
            Get
                Return (myBoxType)
            End Get
            Set(ByVal Value As String)
                myBoxType = Value
            End Set
        End Property
        ''' <summary>
        ''' Attribute
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Attribute() As String
            Get
                Return (myAttribute)
            End Get
            Set(ByVal Value As String)
                myAttribute = Value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' The field initialisers give every new attribute the values Functional, User and Public;
        ''' callers that need another box type must set it.
        ''' </summary>
        Public Sub New()
        End Sub

#Region " Methods "
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBoxAttribute
            ' A new instance starts as Category Functional, BoxType User and Attribute Public,
            ' then each value is overwritten from this one. Strings are immutable, so the copy is
            ' independent.
            Dim objBoxAttribute As New CBoxAttribute

            'PROPERTY
            objBoxAttribute.Category = Category
            objBoxAttribute.BoxType = BoxType
            objBoxAttribute.Attribute = Attribute

            Return (objBoxAttribute)

        End Function
        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBoxAttribute) As Boolean
            ' Ordinal and case-sensitive, so "public" does not equal Attribute_Public. objInfo set
            ' to Nothing, or a property on this side set to Nothing, throws NullReferenceException
            ' instead of returning False.
            With objInfo
                If Category.Equals(objInfo.Category) = False Then Return False
                If BoxType.Equals(objInfo.BoxType) = False Then Return False
                If Attribute.Equals(objInfo.Attribute) = False Then Return False
            End With

            Return (True)
        End Function
#End Region

    End Class

    ''' <summary>
    ''' Box Setting Information
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV613.Device.Box")> _
        Public Class CBoxConfiguration

#Region " Values "
        ''' <summary>
        ''' Relay
        ''' </summary>
        ''' <remarks></remarks>
        Private myRelay As New CBoxConfigurationSetting
        ''' <summary>
        ''' User
        ''' </summary>
        ''' <remarks></remarks>
        Private myUser As New CBoxConfigurationSetting
        ''' <summary>
        ''' Bulletin Board
        ''' </summary>
        ''' <remarks></remarks>
        Private myBulletinBoard As New CBoxConfigurationSetting
#End Region

#Region " Properties "
        ''' <summary>
        ''' Relay
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Relay() As CBoxConfigurationSetting
            Get
                Return (myRelay)
            End Get
            Set(ByVal Value As CBoxConfigurationSetting)
                myRelay = Value
            End Set
        End Property
        ''' <summary>
        ''' User
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property User() As CBoxConfigurationSetting
            Get
                Return (myUser)
            End Get
            Set(ByVal Value As CBoxConfigurationSetting)
                myUser = Value
            End Set
        End Property
        ''' <summary>
        ''' Bulletin Board
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BulletinBoard() As CBoxConfigurationSetting
            Get
                Return (myBulletinBoard)
            End Get
            Set(ByVal Value As CBoxConfigurationSetting)
                myBulletinBoard = Value
            End Set
        End Property
#End Region

#Region " Methods "
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBoxConfiguration
            ' Each of the three settings is copied through its own Copy, so changes to the copy's
            ' counts do not reach this instance. A setting set to Nothing throws here.
            Dim objBoxConfiguration As New CBoxConfiguration

            With objBoxConfiguration
                'PROPERTY
                .Relay = Relay.Copy()
                .User = User.Copy()
                .BulletinBoard = BulletinBoard.Copy()
            End With

            Return (objBoxConfiguration)
        End Function
        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBoxConfiguration) As Boolean
            With objInfo
                ' objInfo set to Nothing throws NullReferenceException. The settings are checked
                ' in the order Relay, User, BulletinBoard, and the first mismatch returns False.
                If Relay.Equals(objInfo.Relay) = False Then Return False
                If User.Equals(objInfo.User) = False Then Return False
                If BulletinBoard.Equals(objInfo.BulletinBoard) = False Then Return False
            End With

            Return (True)
        End Function
#End Region

    End Class

    ''' <summary>
    ''' Box Information
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV613.Device.Box")> _
        Public Class CBoxConfigurationInfo

#Region " Values "
        ''' <summary>
        ''' System Box Setting Information
        ''' </summary>
        ''' <remarks></remarks>
        Private mySystemBoxConfiguration As New CSystemBoxConfiguration
        ''' <summary>
        ''' Box Information
        ''' </summary>
        ''' <remarks></remarks>
        Private myBoxConfiguration As New CBoxConfiguration
#End Region

#Region " Properties "
        ''' <summary>
        ''' System Box Setting Information
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SystemBoxConfiguration() As CSystemBoxConfiguration
            Get
                Return (mySystemBoxConfiguration)
            End Get
            Set(ByVal Value As CSystemBoxConfiguration)
                mySystemBoxConfiguration = Value
            End Set
        End Property
        ''' <summary>
        ''' Box Information
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BoxConfiguration() As CBoxConfiguration
            Get
                Return (myBoxConfiguration)
            End Get
            Set(ByVal Value As CBoxConfiguration)
                myBoxConfiguration = Value
            End Set
        End Property
#End Region

#Region " Methods "
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBoxConfigurationInfo
            ' Both parts are copied through their own Copy, so the result shares no settings
            ' object with this one. A part set to Nothing throws NullReferenceException.
            Dim objSystemBoxConfigurationInfo As New CBoxConfigurationInfo

            'PROPERTY
            objSystemBoxConfigurationInfo.SystemBoxConfiguration = SystemBoxConfiguration.Copy()
            objSystemBoxConfigurationInfo.BoxConfiguration = BoxConfiguration.Copy()

            Return (objSystemBoxConfigurationInfo)
        End Function
        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBoxConfigurationInfo) As Boolean
            With objInfo
                ' objInfo set to Nothing throws rather than returning False.
                If SystemBoxConfiguration.Equals(objInfo.SystemBoxConfiguration) = False Then Return False
                If BoxConfiguration.Equals(objInfo.BoxConfiguration) = False Then Return False
            End With

            Return (True)
        End Function
#End Region

    End Class

    ''' <summary>
    ''' Setting Information
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV613.Device.Box")> _
    Public Class CBoxConfigurationSetting

#Region " Values "
        ''' <summary>
        ''' Number of Boxes
        ''' </summary>
        ''' <remarks></remarks>
        Private myNumberOfBox As String = ""
        ''' <summary>
        ''' Max Number of Boxes
        ''' </summary>
        ''' <remarks></remarks>
        Private myMaxNumberOfBox As String = ""
#End Region

#Region " Properties "
        ''' <summary>
        ''' Referrer) Number of Boxes
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NumberOfBox() As String
            Get
                ' Stored as given. No parsing or range check happens on set, and empty means no
                ' value was set.
                Return (myNumberOfBox)
            End Get
            Set(ByVal Value As String)
                myNumberOfBox = Value
            End Set
        End Property
        ''' <summary>
        ''' Referrer) Max Number of Boxes
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MaxNumberOfBox() As String
            Get
                Return (myMaxNumberOfBox)
            End Get
            Set(ByVal Value As String)
                myMaxNumberOfBox = Value
            End Set
        End Property
#End Region

#Region " Methods "
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBoxConfigurationSetting
            Dim objSystemBoxConfiguration As New CBoxConfigurationSetting

            With objSystemBoxConfiguration
                'PROPERTY
                .NumberOfBox = NumberOfBox
                .MaxNumberOfBox = MaxNumberOfBox
            End With

            Return (objSystemBoxConfiguration)
        End Function
        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBoxConfigurationSetting) As Boolean
            With objInfo
                ' Both counts are text and compared as text. "010" and "10" differ, and the empty
                ' default equals only another empty value. Nothing here checks that NumberOfBox
                ' stays within MaxNumberOfBox.
                If NumberOfBox.Equals(objInfo.NumberOfBox) = False Then Return False
                If MaxNumberOfBox.Equals(objInfo.MaxNumberOfBox) = False Then Return False
            End With

            Return (True)
        End Function
#End Region

    End Class

    ''' <summary>
    ''' Box information
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="BoxInfo")> _
    Public Class CBoxInfo

        ' 固定値定数

#Region " AccessControl "

        ''' <summary>
        ''' On
        ''' </summary>
        ''' <remarks></remarks>
        Public Const COMMON_ON As String = "On"
        ''' <summary>
        ''' Off
        ''' </summary>
        ''' <remarks></remarks>
        Public Const COMMON_OFF As String = "Off"

#End Region

#Region " Values "
        ''' <summary>
        ''' Box ID
        ''' </summary>
        ''' <remarks></remarks>
        Private myBoxID As String = ""
        ''' <summary>
        ''' Normal common information of BOX
        ''' </summary>
        ''' <remarks></remarks>
        Private myComInf As New CCommonBoxInf
        ''' <summary>
        ''' Box password
        ''' </summary>
        ''' <remarks></remarks>
        Private myPassword As String = ""
        ''' <summary>
        ''' Search key
        ''' </summary>
        ''' <remarks></remarks>
        Private mySearchKey As String = "Other"
        ''' <summary>
        ''' Wellusebox
        ''' </summary>
        ''' <remarks></remarks>
        Private myWellUse As String = "False"
        ''' <summary>
        ''' Common Password
        ''' </summary>
        ''' <remarks></remarks>
        Private myCommunicationPassword As String = ""
        ''' <summary>
        ''' It is lifetime and change if it is lifetime TBox from time to time. (0 : Manual 1 : Now) 
        ''' </summary>
        ''' <remarks></remarks>
        Private myLifeTime As String = "0"
        ''' <summary>
        ''' Creator information
        ''' </summary>
        ''' <remarks></remarks>
        Private myCreateInf As New CCreateInf
        ''' <summary>
        ''' Password verification
        ''' </summary>
        ''' <remarks></remarks>
        Private myValidPassword As String = ""
        ''' <summary>
        ''' Number of files
        ''' </summary>
        ''' <remarks></remarks>
        Private myNumberOfFile As String = ""
        ''' <summary>
        ''' Server Name
        ''' </summary>
        ''' <remarks></remarks>
        Private myServerName As String = ""
        ''' <summary>
        ''' Tracking ID
        ''' </summary>
        ''' <remarks></remarks>
        Private myTrackID As String = ""
        ''' <summary>
        ''' BOX name
        ''' </summary>
        ''' <remarks></remarks>
        Private myName As String = ""
        ''' <summary>
        ''' Edit State
        ''' </summary>
        ''' <remarks></remarks>
        Private myEditFlag As Device.Common.CEnumDefine.EEditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered

        'smb
        ''' <summary>
        ''' Custom File Auto Convert 
        ''' </summary>
        ''' <remarks></remarks>
        Private myGenFormatAutoCnv As String = CBoxInfo.COMMON_OFF
        ''' <summary>
        ''' SMB Encrypt
        ''' </summary>
        ''' <remarks></remarks>
        Private mySmbEncryption As String = CBoxInfo.COMMON_OFF

#End Region

#Region " Properties "
        ''' <summary>
        ''' Box ID
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BoxID() As String
            Get
                Return (myBoxID)
            End Get
            Set(ByVal Value As String)
                myBoxID = Value
            End Set
        End Property
        ''' <summary>
        ''' BOX name
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Return (myName)
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property
        ''' <summary>
        ''' Normal common information of BOX
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ComInf() As CCommonBoxInf
            Get
                Return (myComInf)
            End Get
            Set(ByVal Value As CCommonBoxInf)
                myComInf = Value
            End Set
        End Property
        ''' <summary>
        ''' Box password
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Password() As String
            Get
                Return (myPassword)
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property
        ''' <summary>
        ''' Search key
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SearchKey() As String
            Get
                Return (mySearchKey)
            End Get
            Set(ByVal Value As String)
                mySearchKey = Value
            End Set
        End Property
        ''' <summary>
        ''' Wellusebox
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property WellUse() As String
            Get
                ' Kept as the text "False" or "True". Equals compares the text, so "false" and
                ' "False" differ.
                Return (myWellUse)
            End Get
            Set(ByVal Value As String)
                myWellUse = Value
            End Set
        End Property
        ''' <summary>
        ''' Common Password
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CommunicationPassword() As String
            Get
                Return (myCommunicationPassword)
            End Get
            Set(ByVal Value As String)
                myCommunicationPassword = Value
            End Set
        End Property
        ''' <summary>
        ''' It is lifetime and change if it is lifetime TBox from time to time. (0 : Manual 1 : Now) 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LifeTime() As String
            Get
                Return (myLifeTime)
            End Get
            Set(ByVal Value As String)
                ' Defaults to "0". No check limits it to 0 or 1, and it is never written to the
                ' package record.
                myLifeTime = Value
            End Set
        End Property
        ''' <summary>
        ''' Creator information
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CreateInf() As CCreateInf
            Get
                Return (myCreateInf)
            End Get
            Set(ByVal Value As CCreateInf)
                myCreateInf = Value
            End Set
        End Property
        ''' <summary>
        ''' Password verification
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ValidPassword() As String
            Get
                Return (myValidPassword)
            End Get
            Set(ByVal Value As String)
                myValidPassword = Value
            End Set
        End Property
        ''' <summary>
        ''' Number of files
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NumberOfFile() As String
            Get
                Return (myNumberOfFile)
            End Get
            Set(ByVal Value As String)
                myNumberOfFile = Value
            End Set
        End Property
        ''' <summary>
        ''' Server Name
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ServerName() As String
            Get
                Return (myServerName)
            End Get
            Set(ByVal Value As String)
                myServerName = Value
            End Set
        End Property
        ''' <summary>
        ''' Tracking ID
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrackID() As String
            Get
                Return (myTrackID)
            End Get
            Set(ByVal Value As String)
                myTrackID = Value
            End Set
        End Property
        ''' <summary>
        ''' Edit State(Enum)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EditFlag() As Device.Common.CEnumDefine.EEditFlag
            Get
                ' Starts as NotRegistered and drives IsEntry, IsEdited, IsError, IsExist and
                ' IsDeleted. Copy and Equals ignore it.
                Return (myEditFlag)
            End Get
            Set(ByVal Value As Device.Common.CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ' smb
        ''' <summary>
        ''' Custom File Auto Convert
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property GenFormatAutoCnv() As String
            Get
                Return (myGenFormatAutoCnv)
            End Get
            Set(ByVal Value As String)
                myGenFormatAutoCnv = Value
            End Set
        End Property
        ''' <summary>
        ''' Smb Encryption
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SmbEncryption() As String
            Get
                Return (mySmbEncryption)
            End Get
            Set(ByVal Value As String)
                mySmbEncryption = Value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

#Region " Methods "
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBoxInfo
            ' The copy takes every stored value except EditFlag. EditFlag keeps its initial
            ' NotRegistered, so a copied box reports IsEntry True and IsEdited False whatever the
            ' source's state was.
            Dim objBoxInfo As New CBoxInfo

            'PROPERTY
            objBoxInfo.BoxID = BoxID()
            objBoxInfo.Name = Name()
            ' ComInf and CreateInf are copied through their own Copy, so the two boxes share no
            ' nested object. Either one set to Nothing throws NullReferenceException.
            objBoxInfo.ComInf = ComInf.Copy()
            objBoxInfo.Password = Password()
            objBoxInfo.SearchKey = SearchKey()
            objBoxInfo.WellUse = WellUse()
            objBoxInfo.CommunicationPassword = CommunicationPassword
            objBoxInfo.LifeTime = LifeTime()
            objBoxInfo.CreateInf = CreateInf.Copy()
            objBoxInfo.ValidPassword = ValidPassword()
            objBoxInfo.NumberOfFile = NumberOfFile()
            objBoxInfo.ServerName = ServerName()
            objBoxInfo.TrackID = TrackID()

            'smb
            objBoxInfo.GenFormatAutoCnv = GenFormatAutoCnv
            objBoxInfo.SmbEncryption = SmbEncryption


            Return (objBoxInfo)
        End Function
        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBoxInfo) As Boolean
            With objInfo
                ' EditFlag is not compared, so a Deleted box equals an otherwise identical
                ' NotRegistered one. objInfo set to Nothing, or a Nothing string on this side,
                ' throws NullReferenceException. A Nothing string only on objInfo's side returns
                ' False.
                If BoxID.Equals(objInfo.BoxID) = False Then Return False
                If Name.Equals(objInfo.Name) = False Then Return False
                If ComInf.Equals(objInfo.ComInf) = False Then Return False
                If Password.Equals(objInfo.Password) = False Then Return False
                If SearchKey.Equals(objInfo.SearchKey) = False Then Return False
                If WellUse.Equals(objInfo.WellUse) = False Then Return False
                If CommunicationPassword.Equals(objInfo.CommunicationPassword) = False Then Return False
                If LifeTime.Equals(objInfo.LifeTime) = False Then Return False
                If CreateInf.Equals(objInfo.CreateInf) = False Then Return False
                If ValidPassword.Equals(objInfo.ValidPassword) = False Then Return False
                If NumberOfFile.Equals(objInfo.NumberOfFile) = False Then Return False
                If ServerName.Equals(objInfo.ServerName) = False Then Return False
                If TrackID.Equals(objInfo.TrackID) = False Then Return False


                'smb
                If GenFormatAutoCnv.Equals(objInfo.GenFormatAutoCnv) = False Then Return False
                If SmbEncryption.Equals(objInfo.SmbEncryption) = False Then Return False

            End With

            Return (True)
        End Function

        ''' <summary>
        ''' Package File Box header
        ''' </summary>
        ''' <remarks></remarks>
        Private Shared m_PackageDataName As System.Collections.Specialized.StringCollection

        ''' <summary>
        ''' Runs once, before CBoxInfo is first used. The order of these names is the column order
        ''' of the package file. GetPackageDataRecord must write its fields in the same order, one
        ''' for one, so any column added, removed or moved has to change in both places.
        ''' </summary>
        Shared Sub New()
            m_PackageDataName = New System.Collections.Specialized.StringCollection
            m_PackageDataName.Add("BoxInfoBoxID")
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
        ''' Returns the Package File Box header.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPackageHeader() As String
            Dim stb As New System.Text.StringBuilder
            ' Every name except the last is followed by a tab, so the header does not end in a
            ' tab. The ten names give ten fields separated by nine tabs, from BoxInfoBoxID to
            ' BoxInfoLifeTimeMinute. The loop relies on the list being non-empty; with no names,
            ' Item(-1) would throw.
            For i As Integer = 0 To m_PackageDataName.Count - 2
                stb.Append(m_PackageDataName.Item(i) & ControlChars.Tab)
            Next
            stb.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))
            Return (stb.ToString)
        End Function

        ''' <summary>
        ''' Returns the Package File Box record.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetPackageDataRecord() As String
            ' Values are written exactly as stored, with no escaping. A tab or line break inside
            ' BoxID, the owner name, Name, Password or SearchKey would shift or split the columns.
            Dim stb As New System.Text.StringBuilder
            ' [BoxID]
            stb.Append(BoxID & ControlChars.Tab)                     ' *BoxInfoBoxID
            ' The owner column takes CreateInf.UserName, not CreatorName. A Nothing CreateInf
            ' throws here.
            stb.Append(CreateInf.UserName & ControlChars.Tab)        ' BoxOwnerUserName
            ' The server index, the direct server name and both lifetime columns are always
            ' written empty. The LifeTime property is never exported.
            stb.Append((String.Empty) & ControlChars.Tab)            ' BoxOwnerServerIndex
            stb.Append((String.Empty) & ControlChars.Tab)            ' BoxOwnerDirectServerName
            ' Always the text "True", from Boolean.TrueString.
            stb.Append(Boolean.TrueString & ControlChars.Tab)        ' CreateConditionAuto
            ' This is CBoxInfo.Name, not ComInf.BoxName; the two are stored separately.
            stb.Append(Name & ControlChars.Tab)                      ' *BoxInfoBoxName
            ' The box password goes out as stored. CommunicationPassword and ValidPassword are not
            ' written to the record.
            stb.Append(Password & ControlChars.Tab)                  ' *BoxInfoBoxPassword
            stb.Append(SearchKey & ControlChars.Tab)                 ' *BoxInfoSearchKey
            stb.Append((String.Empty) & ControlChars.Tab)            ' BoxInfoLifeTime
            stb.Append((String.Empty) & ControlChars.Tab)            ' BoxInfoLifeTimeMinute
            Return (stb.ToString)
        End Function

        ''' <summary>
        ''' IsEntry
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean

            ' True for NotRegistered, Registered, EntryPrivate and EntryPublic. Deleted and the
            ' two error flags give False.
            Select Case myEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.NotRegistered, _
                     Device.Common.CEnumDefine.EEditFlag.Registered, _
                     Device.Common.CEnumDefine.EEditFlag.EntryPrivate, _
                     Device.Common.CEnumDefine.EEditFlag.EntryPublic

                    Return True

                Case Else
                    Return False

            End Select

        End Function
        ''' <summary>
        ''' IsEdited
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean

            Select Case myEditFlag
                ' The same set as IsEntry minus NotRegistered. A box that was never registered
                ' counts as an entry but not as edited.
                Case Device.Common.CEnumDefine.EEditFlag.Registered, _
                     Device.Common.CEnumDefine.EEditFlag.EntryPrivate, _
                     Device.Common.CEnumDefine.EEditFlag.EntryPublic

                    Return True

                Case Else
                    Return False

            End Select

        End Function
        ''' <summary>
        ''' IsError
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean

            Select Case myEditFlag
                ' Only RegisteredError and EntryAuth count as errors.
                Case Device.Common.CEnumDefine.EEditFlag.RegisteredError, _
                     Device.Common.CEnumDefine.EEditFlag.EntryAuth

                    Return True

                Case Else
                    Return False

            End Select

        End Function
        ''' <summary>
        ''' IsExist
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' The error set and the entry set share no flag. Deleted is in neither, so a deleted
            ' box reports False here.
            Return IsEntry() Or IsError()
        End Function
        ''' <summary>
        ''' IsDeleted
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsDeleted() As Boolean

            Select Case myEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Deleted

                    Return True

                Case Else
                    Return False

            End Select

        End Function

        ' smb
        ''' <summary>   
        ''' Custom File Auto Convert
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks> 
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsGenFormatAutoCnv() As Boolean
            Get
                ' Reading repairs a Nothing or empty field to Off. The getter therefore has a side
                ' effect: GenFormatAutoCnv returns "Off" afterwards instead of "".
                If String.IsNullOrEmpty(myGenFormatAutoCnv) Then _
                    myGenFormatAutoCnv = CBoxInfo.COMMON_OFF

                ' Ordinal and case-sensitive: only exactly "On" gives True. "on", "True" and "1"
                ' all read as False.
                If myGenFormatAutoCnv.Equals(CBoxInfo.COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)

                ' The Boolean property is excluded from XML, so the string GenFormatAutoCnv
                ' carries the state. This setter writes only On or Off, which always read back
                ' unchanged.
                If Value = True Then
                    myGenFormatAutoCnv = CBoxInfo.COMMON_ON
                Else
                    myGenFormatAutoCnv = CBoxInfo.COMMON_OFF
                End If

            End Set
        End Property


        ''' <summary>
        ''' Smb Encryption
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSmbEncryption() As Boolean
            Get
                ' Same repair as IsGenFormatAutoCnv: a Nothing or empty field becomes Off on read.
                If String.IsNullOrEmpty(mySmbEncryption) Then _
                    mySmbEncryption = CBoxInfo.COMMON_OFF

                ' Only exactly "On" counts as encryption on; any other text reads as False.
                If mySmbEncryption.Equals(CBoxInfo.COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If

            End Get
            Set(ByVal Value As Boolean)
                ' Excluded from XML like IsGenFormatAutoCnv; the string SmbEncryption is what gets
                ' stored, and this setter writes only the two constants.
                If Value = True Then
                    mySmbEncryption = CBoxInfo.COMMON_ON
                Else
                    mySmbEncryption = CBoxInfo.COMMON_OFF
                End If
            End Set
        End Property

#End Region

    End Class

    ''' <summary>
    ''' BulletinBoard Box List
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV613.Device.Box")> _
    Public Class CBulletinBoardBoxList
        Inherits System.Collections.CollectionBase

#Region " Property "

        ''' <summary>
        ''' [VB]
        ''' BulletinBoardBoxList(index) As BulletinBoardBox 
        ''' [C#]
        ''' BulletinBoardBoxList[index]
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Default Property Item(ByVal index As Integer) As CBoxInfo
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return CType(Me.List(index), CBoxInfo)
            End Get
            Set(ByVal Value As CBoxInfo)
                Me.List(index) = Value
            End Set
        End Property

#End Region

#Region " Method "

        ''' <summary>
        ''' Add
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CBoxInfo) As Integer
            Return (Me.List.Add(value))
        End Function
        ''' <summary>
        ''' IndexOf
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            ' CBoxInfo does not override Object.Equals, so IndexOf, Contains and Remove match by
            ' reference. A Copy of a stored box is not found, even though CBoxInfo.Equals calls
            ' the two equal.
            Return (Me.List.IndexOf(value))
        End Function
        ''' <summary>
        ''' Insert
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            ' An index equal to Count appends; a negative or larger index throws
            ' ArgumentOutOfRangeException.
            Me.List.Insert(index, value)
        End Sub
        ''' <summary>
        ''' Remove
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CBoxInfo)
            ' CollectionBase throws ArgumentException when this exact instance is not in the list.
            Me.List.Remove(value)
        End Sub
        ''' <summary>
        ''' Contains
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBulletinBoardBoxList
            Dim objList As New CBulletinBoardBoxList

            For i As Integer = 0 To Count - 1
                ' Each box goes through CBoxInfo.Copy, so every copied entry loses its EditFlag
                ' and starts as NotRegistered.
                objList.Add(Me(i).Copy)
            Next

            Return objList

        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBulletinBoardBoxList) As Boolean
            If (objInfo Is Nothing) = True Then Return False
            If (objInfo.Count <> Me.Count) = True Then Return False

            For i As Integer = 0 To Me.Count - 1
                ' Uses the field-by-field CBoxInfo.Equals, position by position. The same boxes in
                ' another order compare unequal, EditFlag is ignored, and a Nothing element
                ' throws.
                If objInfo(i).Equals(Me(i)) = False Then Return False
            Next

            Return True
        End Function

#End Region

    End Class

    ''' <summary>
    ''' Normal common information of BOX
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV613.Device.Box")> _
        Public Class CCommonBoxInf

#Region " Values "
        ''' <summary>
        ''' Box name
        ''' </summary>
        ''' <remarks></remarks>
        Private myBoxName As String = ""
        ''' <summary>
        ''' Type attribute of box
        ''' </summary>
        ''' <remarks></remarks>
        Private myBoxAttribute As New CBoxAttribute
#End Region

#Region " Properties "
        ''' <summary>
        ''' Box name
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BoxName() As String
            Get
                ' Kept apart from CBoxInfo.Name; nothing here keeps the two in step.
                Return (myBoxName)
            End Get
            Set(ByVal Value As String)
                myBoxName = Value
            End Set
        End Property
        ''' <summary>
        ''' Type attribute of box
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BoxAttribute() As CBoxAttribute
            Get
                Return (myBoxAttribute)
            End Get
            Set(ByVal Value As CBoxAttribute)
                myBoxAttribute = Value
            End Set
        End Property
#End Region

#Region " Methods "
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCommonBoxInf
            ' BoxAttribute is copied through its own Copy, so changing the copy's attribute leaves
            ' this box untouched. A Nothing BoxAttribute throws.
            Dim objCommonBoxInf As New CCommonBoxInf

            'PROPERTY
            objCommonBoxInf.BoxName = BoxName()
            objCommonBoxInf.BoxAttribute = BoxAttribute.Copy()

            Return (objCommonBoxInf)
        End Function
        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCommonBoxInf) As Boolean
            With objInfo
                ' objInfo set to Nothing throws NullReferenceException. BoxName is compared
                ' ordinally, so case differences count.
                If BoxName.Equals(objInfo.BoxName) = False Then Return False
                If BoxAttribute.Equals(objInfo.BoxAttribute) = False Then Return False
            End With

            Return (True)
        End Function
#End Region

    End Class

    ''' <summary>
    ''' Creator information
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV613.Device.Box")> _
        Public Class CCreateInf

#Region " Values "
        ''' <summary>
        ''' User Name
        ''' </summary>
        ''' <remarks></remarks>
        Private myUserName As String = ""
        ''' <summary>
        ''' Creator's Name
        ''' </summary>
        ''' <remarks></remarks>
        Private myCreatorName As String = ""
        ''' <summary>
        ''' Times
        ''' </summary>
        ''' <remarks></remarks>
        Private myTime As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CCommonTime
#End Region

#Region " Properties "
        ''' <summary>
        ''' User Name
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UserName() As String
            Get
                ' The package record writes this value as the box owner.
                Return (myUserName)
            End Get
            Set(ByVal Value As String)
                myUserName = Value
            End Set
        End Property
        ''' <summary>
        ''' Creator's Name
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CreatorName() As String
            Get
                Return (myCreatorName)
            End Get
            Set(ByVal Value As String)
                myCreatorName = Value
            End Set
        End Property
        ''' <summary>
        ''' Times
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Time() As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CCommonTime
            Get
                Return (myTime)
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CCommonTime)
                myTime = Value
            End Set
        End Property
#End Region

#Region " Methods "
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCreateInf
            Dim objCreateInf As New CCreateInf

            'PROPERTY
            objCreateInf.UserName = UserName()
            objCreateInf.CreatorName = CreatorName()
            ' Time goes through CCommonTime.Copy; a Nothing Time throws NullReferenceException
            ' here.
            objCreateInf.Time = Time.Copy()

            Return (objCreateInf)
        End Function
        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCreateInf) As Boolean
            With objInfo
                ' objInfo set to Nothing throws. Names are compared ordinally and
                ' case-sensitively.
                If UserName.Equals(objInfo.UserName) = False Then Return False
                If CreatorName.Equals(objInfo.CreatorName) = False Then Return False
                If Time.Equals(objInfo.Time) = False Then Return False
            End With

            Return (True)
        End Function
#End Region

    End Class

    ''' <summary>
    ''' Relay Box List
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV613.Device.Box")> _
    Public Class CRelayBoxList
        Inherits System.Collections.CollectionBase

#Region " Property "

        ''' <summary>
        ''' [VB]
        ''' RelayBoxList(index) As RelayBox 
        ''' [C#]
        ''' RelayBoxList[index]
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Default Property Item(ByVal index As Integer) As CBoxInfo
            Get
                Return CType(Me.List(index), CBoxInfo)
            End Get
            Set(ByVal Value As CBoxInfo)
                Me.List(index) = Value
            End Set
        End Property

#End Region

#Region " Method "

        ''' <summary>
        ''' Add
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CBoxInfo) As Integer
            Return (Me.List.Add(value))
        End Function
        ''' <summary>
        ''' IndexOf
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            ' Reference match only, because CBoxInfo keeps Object.Equals: a copied box is not
            ' found.
            Return (Me.List.IndexOf(value))
        End Function
        ''' <summary>
        ''' Insert
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            Me.List.Insert(index, value)
        End Sub
        ''' <summary>
        ''' Remove
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CBoxInfo)
            ' Throws ArgumentException when this exact instance is absent.
            Me.List.Remove(value)
        End Sub
        ''' <summary>
        ''' Contains
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CRelayBoxList
            Dim objList As New CRelayBoxList

            For i As Integer = 0 To Count - 1
                ' Copies made through CBoxInfo.Copy start as NotRegistered.
                objList.Add(Me(i).Copy)
            Next

            Return objList

        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CRelayBoxList) As Boolean
            If (objInfo Is Nothing) = True Then Return False
            If (objInfo.Count <> Me.Count) = True Then Return False

            For i As Integer = 0 To Me.Count - 1
                ' Positional comparison through CBoxInfo.Equals. Order counts, EditFlag does not,
                ' and a Nothing element throws.
                If objInfo(i).Equals(Me(i)) = False Then Return False
            Next

            Return True
        End Function

#End Region

    End Class

End Namespace
