Imports System
Imports System.Collections.Generic
Imports System.Windows.Forms

Namespace AuthDeviceControl
    ''' <summary>
    ''' Base Infomation of Auth Device Plugin
    ''' </summary>
    ''' <remarks></remarks>
    Public MustInherit Class CAuthDevicePlugin
        Protected IsGen As Boolean = False

        ''' <summary>
        ''' id for the reader builtin
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ID_AU_201 As String = "AU-201S"
        ''' <summary>
        ''' id for the reader builtin,reserve for futher change 
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ID_AU_201H As String = "AU-201H"
        ''' <summary>
        ''' Plugin ids are compared ordinally by the controller, so case, spaces and parentheses in
        ''' these strings are significant.
        ''' </summary>
        Public Const ID_AU_205H As String = "OMNIKEY 5427CK (AU-205H)"
        Public Const ID_AU_202H As String = "AU-202H"
        Public Const ID_AU_SCL010 As String = "SCL-010"
        ''' <summary>
        ''' id for the loadable plugin builtin. reserve for future change,
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ID_AU_KeyBoardEmulation As String = "KeyBoardEmulation"
        Public Const ID_AU_206 As String = "AU-206"

#Region "Const"
        '' ATTENTION: all the const is same with the XML tag in plugin.xml in the plugins/template folder
        Protected Const LOADABLE_PRMLIST_MAXLENGTH As String = "MaxLength"
        Protected Const LOADABLE_PRMLIST_PADDING As String = "Padding"
        Protected Const LOADABLE_PRMLIST_CARFTYPE As String = "CardType"
        Protected Const LOADABLE_PRMLIST_TIMEOUT As String = "TimeOut"
        Protected Const LOADABLE_PRMLIST_PADDINGDATA As String = "PaddingData"
        Protected Const LOADABLE_PRMLIST_WITHTYPEA As String = "WithTypeA"
        Protected Const LOADABLE_PRMLIST_PRIVATESETING As String = "PrivateSetting"
        Protected Const LOADABLE_PRMLIST_CONFIG As String = "Config"
        Protected Const LOADABLE_PRMLIST_CARDID As String = "CardID"
        Protected Const LOADABLE_PRMLIST_DETECTCARDTYPE As String = "DetectCardType"
        Protected Const LOADABLE_PRMLIST_ISGENERIC As String = "IsGen"
        Protected Const LOADABLE_PRMLIST_READLENGTH As String = "ReadLength"
        ' For key info. into MifareKey1 and MifareKey2
        Public Const LODABLE_PRMLIST_MifareKey1 As String = "MifareKey1"
        Public Const LODABLE_PRMLIST_MifareKey2 As String = "MifareKey2"
        Public Const LODABLE_PRMLIST_BlockNo As String = "BlockNo"
        Public Const LODABLE_PRMLIST_KeyNo As String = "KeyNo"
        Public Const LODABLE_PRMLIST_TypeAMode As String = "TypeAMode"
        Protected Const LOADABLE_PRMLIST_WITHNFC As String = "WithNFC"

        Public Const LODABLE_PRMLIST_IdFormat As String = "IdFormat"
        Public Const LODABLE_PRMLIST_Mifare_E_Offset As String = "MifareEOffset"
        Public Const LODABLE_PRMLIST_Mifare_E_Length As String = "MifareELength"
        Public Const LODABLE_PRMLIST_IdExtensionFlag As String = "IdExtensionFlag"
        Public Const LODABLE_PRMLIST_PacsLengthBit As String = "PacsLengthBit"
        Public Const LODABLE_PRMLIST_SliceOffsetBit As String = "SliceOffsetBit"
        Public Const LODABLE_PRMLIST_SliceLengthBit As String = "SliceLengthBit"

#End Region

#Region "Enum"
        ''' <summary>
        ''' result define for auth device plugin read card id
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum ReadResultEnum
            ''' <summary>
            ''' None has the value 0 and is the initial ReadResult before any read. The later
            ''' members take consecutive implicit values, so inserting a member renumbers every
            ''' member after it.
            ''' </summary>
            None
            ''' <summary>
            ''' success
            ''' </summary>
            ''' <remarks></remarks>
            Success
            ''' <summary>
            ''' generate plugin object error
            ''' </summary>
            ''' <remarks></remarks>
            CreatePluginInstanceError
            ''' <summary>
            ''' plugin parameter error,no card type,config is empty etc
            ''' </summary>
            ''' <remarks></remarks>
            ParameterError
            ''' <summary>
            ''' read error
            ''' </summary>
            ''' <remarks></remarks>
            ReadError
            ''' <summary>
            ''' card duplicate error
            ''' </summary>
            ''' <remarks></remarks>
            DuplicateError
            ''' <summary>
            ''' not support the card type
            ''' </summary>
            ''' <remarks></remarks>
            NotSupportCardTypeError
            ''' <summary>
            ''' user cancel the insert card dialog
            ''' </summary>
            ''' <remarks></remarks>
            UserCancel
            ''' <summary>
            ''' unexpected error
            ''' </summary>
            ''' <remarks></remarks>
            UnexpectedError
            ''' <summary>
            ''' plugin not installed
            ''' </summary>
            ''' <remarks></remarks>
            NotInstalledError
            ''' <summary>
            ''' reader not authenticated
            ''' </summary>
            ''' <remarks></remarks>
            ReaderNotAuthenticated
        End Enum
#End Region

#Region "Member Variables for external information"
        ''' <summary>
        ''' ID define for each plugin. the machine may has different brand,different type of auth device plugin,
        ''' the auth device plugin may has diffrent function,for identify the plugin,the plugin ID was using.
        ''' ID must be unique
        ''' </summary>
        ''' <remarks></remarks>
        Private m_ID As String

        ''' <summary>
        ''' version of the plugin
        ''' </summary>
        ''' <remarks></remarks>
        Private m_Version As String

        ''' <summary>
        ''' plugin name
        ''' </summary>
        ''' <remarks></remarks>
        Private m_PluginName As String

        ''' <summary>
        ''' the library name, the plugin object will load the library for read
        ''' </summary>
        ''' <remarks></remarks>
        Private m_LibraryName As String

        ''' <summary>
        ''' the plugin read form class
        ''' </summary>
        ''' <remarks></remarks>
        Private m_ReadFormClass As String

        ''' <summary>
        ''' plugin app path
        ''' </summary>
        ''' <remarks></remarks>
        Private m_AppPath As String

        ''' <summary>
        ''' the card type list supported by the plugin
        ''' </summary>
        ''' <remarks></remarks>
        Private m_EnableCardTypeList As New List(Of CCardInfo)

#End Region

#Region "Member Variables for read card id"
        ''' <summary>
        ''' read result
        ''' </summary>
        ''' <remarks></remarks>
        Private m_ReadResult As ReadResultEnum = ReadResultEnum.None

        ''' <summary>
        ''' result message(eg. error message)
        ''' </summary>
        ''' <remarks></remarks>
        Private m_ResultMessage As String = ""

        ''' <summary>
        ''' card id
        ''' </summary>
        ''' <remarks></remarks>
        Private m_ReadCardID As String = ""

        ''' <summary>
        ''' card type 
        ''' </summary>
        ''' <remarks></remarks>
        Private m_ReadCardType As CCardTypeInfo.ECardType = CCardTypeInfo.ECardType.None

#End Region

#Region "public method"
        ''' <summary>
        ''' The id pf the plugin
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ID() As String
            Get
                Return m_ID
            End Get
            Set(ByVal value As String)
                m_ID = value
            End Set
        End Property

        ''' <summary>
        ''' Plugin version
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Version() As String
            Get
                Return m_Version
            End Get
            Set(ByVal value As String)
                m_Version = value
            End Set
        End Property

        ''' <summary>
        ''' Plugin Name
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PluginName() As String
            Get
                Return m_PluginName
            End Get
            Set(ByVal value As String)
                m_PluginName = value
            End Set
        End Property

        ''' <summary>
        ''' the lib name for the auth plugin
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LibraryName() As String
            Get
                Return m_LibraryName
            End Get
            Set(ByVal value As String)
                m_LibraryName = value
            End Set
        End Property

        ''' <summary>
        ''' the read form class object name, is a fully qualified name.
        ''' </summary>
        ''' <value>The name of the read form class.</value>
        ''' <returns>a string,if the value no set,then return null.</returns>
        ''' <remarks></remarks>
        Public Property ReadFormClass() As String
            Get
                Return m_ReadFormClass
            End Get
            Set(ByVal value As String)
                m_ReadFormClass = value
            End Set
        End Property

        ''' <summary>
        ''' the plugin application path
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AppPath() As String
            Get
                Return m_AppPath
            End Get
            Set(ByVal value As String)
                m_AppPath = value
            End Set
        End Property

        ''' <summary>
        ''' the list of the card list supported by the plugin.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SupportCardList() As List(Of CCardInfo)
            Get
                Return m_EnableCardTypeList
            End Get
            Set(ByVal value As List(Of CCardInfo))
                ' Nothing is accepted here. GetCardInfo handles a Nothing list, but
                ' IsSupportCardType and ReadCardTypeInfo loop over it directly.
                m_EnableCardTypeList = value
            End Set
        End Property

        ''' <summary>
        ''' read result
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ReadResult() As ReadResultEnum
            Get
                Return m_ReadResult
            End Get
            Set(ByVal value As ReadResultEnum)
                m_ReadResult = value
            End Set
        End Property

        ''' <summary>
        ''' Get Message of Result
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ResultMessage() As String
            Get
                Return m_ResultMessage
            End Get
            Set(ByVal value As String)
                m_ResultMessage = value
            End Set
        End Property

        ''' <summary>
        ''' card id
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ReadCardID() As String
            Get
                Return m_ReadCardID
            End Get
            Set(ByVal value As String)
                m_ReadCardID = value
            End Set
        End Property

        ''' <summary>
        ''' card type
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ReadCardType() As CCardTypeInfo.ECardType
            Get
                Return m_ReadCardType
            End Get
            Set(ByVal value As CCardTypeInfo.ECardType)
                m_ReadCardType = value
            End Set
        End Property

        ''' <summary>
        ''' Looks up the type stored by the last read in SupportCardList. Returns Nothing when no
        ''' supported card has that type, including the initial None, unless a card is defined with
        ''' None.
        ''' </summary>
        Public ReadOnly Property ReadCardTypeInfo() As CCardTypeInfo
            Get

                '' find card type info
                For Each card As CCardInfo In SupportCardList
                    ' The first card with a matching type wins if the list holds duplicates.
                    If card.CardTypeInfo.CardType.Equals(m_ReadCardType) Then
                        Return card.CardTypeInfo
                    End If
                Next

                Return Nothing
            End Get
        End Property

#End Region


#Region "common internal helper method"
        ''' <summary>
        ''' transfer byteData into hex string
        ''' </summary>
        ''' <param name="byteData"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function byte2hex(ByVal byteData As Byte()) As String
            ' Each byte becomes two uppercase hex digits, e.g. {&H0A, &HFF} gives "0AFF".
            If byteData Is Nothing OrElse byteData.Length = 0 Then
                Return ""
            End If

            Dim result As String = ""
            For i As Integer = 0 To byteData.Length - 1
                result += byteData(i).ToString("X2")
            Next

            Return result
        End Function

        ''' <summary>
        ''' transfer from byte array to the decimal string
        ''' </summary>
        ''' <param name="byteData">the byte array</param>
        ''' <returns>if null or empty,return empty string, else return the decimal string</returns>
        ''' <remarks></remarks>
        Protected Function byte2Decimal(ByVal byteData As Byte()) As String
            If byteData Is Nothing OrElse byteData.Length = 0 Then
                Return ""
            End If

            ' There is no padding or separator per byte, so {1, 23} and {12, 3} both give "123"
            ' and the output length varies.
            Dim result As String = ""
            For i As Integer = 0 To byteData.Length - 1
                result += byteData(i).ToString()
            Next

            Return result
        End Function

#End Region

#Region "public method"
        ''' <summary>
        ''' indicate the reader is support the card type or not
        ''' </summary>
        ''' <param name="_cardType"></param>
        ''' <returns>if not support,retrun false</returns>
        ''' <remarks></remarks>
        Public Function IsSupportCardType(ByVal _cardType As CCardTypeInfo.ECardType) As Boolean
            ' SupportCardList must not be Nothing here.
            For Each card As CCardInfo In SupportCardList
                If _cardType.Equals(card.CardTypeInfo.CardType) Then
                    Return True
                End If
            Next


            Return False
        End Function
        ''' <summary>
        ''' get card type info
        ''' </summary>
        ''' <param name="_cardType">card type id</param>
        ''' <returns>return nothing if the not support this card type, else return the CCardTypeInfo</returns>
        ''' <remarks></remarks>
        Public Function GetCardInfo(ByVal _cardType As CCardTypeInfo.ECardType) As CCardInfo

            ''------if not set card type enable list and not set read card ID list.
            If SupportCardList Is Nothing Then
                Return Nothing
            End If

            ' If several entries share the same card type, the first one is returned.
            For Each card As CCardInfo In SupportCardList
                If _cardType.Equals(card.CardTypeInfo.CardType) Then
                    Return card
                End If
            Next

            Return Nothing

        End Function
#End Region

        ''' <summary>
        ''' Get Config Data
        ''' </summary>
        ''' <param name="config"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overridable Function AnalyzeConfigData(ByVal config As Byte()) As Dictionary(Of String, String)
            ' The base version returns a new empty dictionary on each call.
            Return New Dictionary(Of String, String)
        End Function

        ''' <summary>
        ''' Judge the AuthDevice Kind from Config Data
        ''' </summary>
        ''' <param name="config"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overridable Function IsTargetConfigData(ByVal config As Byte()) As Boolean
            ' The base version never matches. A plugin has to override this to be found by
            ' CAuthDeviceController.GetAuthDevicePlugin.
            Return False
        End Function

        ''' <summary>
        ''' read card id from the auth device plugin
        ''' </summary>
        ''' <param name="parent">parent form,can be null</param>
        ''' <param name="ReadCardTypeList">card type list,the card type is the card type of ECardTypeInfo.ECardType, this list is current reader's suppoart ing routine list 
        ''' </param>
        ''' <param name="Config">reader configration joined by comma</param>
        ''' <param name="TimeOut">time out value(uinit sencond), if no card insert the card reader or no card be read in limited time</param>
        ''' <returns>if success, return true else false</returns>
        ''' <remarks></remarks>
        Public MustOverride Function GetCardID(ByVal parent As Form, _
                              ByVal ReadCardTypeList As List(Of CCardTypeInfo.ECardType), _
                              ByVal Config As String, _
                              ByVal TimeOut As Integer) As Boolean

    End Class
End Namespace
