' Shared parsers of this partial class load an XML message string into an XmlDocument and copy
' element text into data objects that the caller passes ByRef, reporting the outcome as a Boolean.
' The list readers replace the caller's list with a new one and add one item per matched element;
' several of them pair each element with the i-th match of a document-wide child query. The
' setting readers fill fields of an object the caller has already built. The two icon readers only
' parse the XML; they read a fixed number of bytes from a file, store them as Base64 and then
' delete that file. LoadXml runs before each Try, so malformed XML throws to the caller, while a
' failure inside the Try ends as False.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.Storage
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter

Namespace Utility

Partial Public Class CMessageUtility

    ''' <summary>
    ''' Builds a fresh list with one COpenapiApp per OpenapiAppList element. It returns True once
    ''' the loop ends, even when nothing matched. The caller's original list survives only if the
    ''' method stops before the new list is assigned.
    ''' </summary>
    Public Shared Function SetOpenapiAppList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef OpenapiAppList As COpenapiAppList) As Boolean


        'SoapXml-owXML閾エ?ｿ荵昶穐遶托ｿキ隨ｬ?ｭ?ｿ?ｽ断ソウ?ｽｾ陞｢?ｽｰ隰臥紫鴻｢守。繝ｻ?ｿ?ｽ??
        Dim soapXmlDoc As New Xml.XmlDocument()
        ' With no resolver, LoadXml does not fetch any external DTD or entity that the message
        ' refers to.
        soapXmlDoc.XmlResolver = Nothing

        Dim nList As Xml.XmlNodeList
        Dim nNode As Xml.XmlNode
        Dim nPNode As Xml.XmlNode
        Dim unit As COpenapiApp
        Dim i As Integer = 0

        'XML霑｢?ｽ｢譎い?ｽ､闕ｳ?ｸﾂ竏壹?蛟ｩ?ｽｳ?ｽｰ髯ｦ謔ｶ?ｽｰ?ｽｪXML郢晢ｽｻ繝ｻ?ｽｽ?ｽｨ遶翫??Load繝ｻ荳環桁?ｽｫ隨ｳ??はe?ｿ?ｽ繝ｻ
        soapXmlDoc.LoadXml(xmlMessage)

        '郢晢ｽｻXmlNamespaceManager邵ｺ?ｮ逕ｻｴ隰幢｣ｰ
        Dim xmlNameManager As System.Xml.XmlNamespaceManager
        ' Unprefixed names in the XPath queries below match only elements that have no namespace
        ' URI; a query would need the "m" prefix to reach elements in MessageNamespace.
        xmlNameManager = New Xml.XmlNamespaceManager(soapXmlDoc.NameTable)

        '郢昴・?ｽｩ陋幢ｽｻ逶ｾ??????繝ｻ?ｿ?ｽ?ｽｭ?ｽｲ驍ｵ?ｻ?ｿ?ｽ?ｽｲ邵ｲ竏ｵ?ｽｾ?ｽｧ邵ｺ??｡郢晏現?ｽｻ髯具ｽｹ?ｽ｡髯晢ｽｰ?ｽｿ
        xmlNameManager.AddNamespace("m", MessageNamespace)

        ' Everything from the query to the last Add is guarded: any exception lands in the Catch,
        ' and the function then returns False.
        Try
            ' A query starting with "//" searches the whole document, so OpenapiAppList elements
            ' at any depth are each counted.
            nList = soapXmlDoc.SelectNodes("//OpenapiAppList")

            'XML郢敖郢昜サ讙趣沒??ｽ｡隲､?ｽ､鬮ｱ謔ｶ笘・?ｽｲ邵ｲ竏彖∫ｸｺ?ｪ驕会ｽｩ邵ｺ蜿･竏磯お?ｰ?ｽｦ髯ｦ?ｼ繝ｻ?ｿ?ｽ?ｽｽ謫ｾ?ｿ邵ｺ??ｼ邵ｺ繝ｻ笳守ｸｺ蜉ｱ笳・??励・邵ｺ蜉ｱ笳・
            If nList Is Nothing Then
                'AppListMatchCode陷茨ｽｱ陝ゑｽｮ繝ｻ?ｿ?ｽ譏ｴ?ｽｿ?ｽｭ髮ゅ・?ｿ隰ｴ螟ｲ?ｽｾ?ｽ｡隶捺阜??
                Return False
            End If

            '繝ｻ?ｿ?ｽ距トｽ鬮磯亂蜍謎ｺ包ｽｨ諛茨ｽｼ繝ｻ?ｿ?ｽ?ｽ｢邵ｲ繝ｻ笙・??ｽｸ闖ｴ蜷ｶ蜉ｱ??髮区悁竊楢包ｽｶ鬩包ｽｨ隰ｴ?ｽｾ?ｿ邵ｺ蟶呻ｿｽ邵ｺ繝ｻ?ｽｨ謔ｶ?ｽｵ??
            OpenapiAppList = New COpenapiAppList

            '隲､?ｽ､鬩穂ｹ昶・邵ｺ蜉ｱ?ｻ?ｽ｣?ｿ讓?｡ｩ?ｽ､?ｽｪ阮吶彫邵ｲ竏ｵ?ｽｾ蛹ｻ?ｻ?ｿ?ｽ邵ｺ繝ｻ?ｺ郢晏現??邵ｺ?ｮXML驥?邵ｺ譏懶ｽｼ蜉ｱ表邵ｲ譎・け邵ｲ蝣､笳・?∬抄隲｢繝ｻ?ｿ?ｽ?ｽ｢隰蜷ｶ??邵ｺ譴ｧ笳・

            For Each nNode In nList

                unit = New COpenapiApp

                ' Because the query starts with "//", it ignores nNode and returns every
                ' IconRegistration text in the document; Item(i) takes the one at the current
                ' element's position. With two elements, i = 0 reads the first text and i = 1 the
                ' second. Past the end, Item returns Nothing, reading Value throws, and the method
                ' returns False.
                unit.IconRegistration = nNode.SelectNodes("//OpenapiAppList/IconRegistration/text()", xmlNameManager).Item(i).Value
                ' AppListName is paired by position in the same way but counted separately from
                ' IconRegistration, so an element missing only its name text shifts only the
                ' names.
                unit.AppListName = nNode.SelectNodes("//OpenapiAppList/AppListName/text()", xmlNameManager).Item(i).Value
                ' Items keep document order because i and the loop advance together.
                OpenapiAppList.Add(unit)

                'if????????
                i = i + 1
            Next

            '隰ｴ螟ｲ?ｽｾ?ｽｰ鬩包ｽｸ邵ｺ蜉ｱ痩郢ｧ荵昴・?ｽｰ?ｿ讓?｡ｩ?ｽ､?ｽｪ
            Return True


        Catch ex As Exception
            ' With no Return after End Try, the function yields Boolean's default False, and the
            ' ByRef list may already hold the items added before the failure.
            nList = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Stores an icon file as Base64 in OpenapiApp.IconData and deletes the file whether or not the
    ''' read worked. Malformed XML makes LoadXml throw before the Try, so in that case the file is
    ''' neither read nor deleted.
    ''' </summary>
    Public Shared Function SetOpenapiIconData_App(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByRef OpenapiApp As COpenapiApp) As Boolean

        'SoapXml-owXML閾エ?ｿ荵昶穐遶托ｿキ隨ｬ?ｭ?ｿ?ｽ断ソウ?ｽｾ陞｢?ｽｰ隰臥紫鴻｢守。繝ｻ?ｿ?ｽ??
        Dim soapXmlDoc As New Xml.XmlDocument()
        soapXmlDoc.XmlResolver = Nothing

        Dim nList As Xml.XmlNodeList
        Dim nNode As Xml.XmlNode
        Dim nPNode As Xml.XmlNode
        Dim i As Integer = 0
        Dim result As Boolean

        ' It starts as Nothing so that the Finally can tell whether the open succeeded.
        Dim fs As System.IO.FileStream = Nothing
        Dim iconData As String
        Dim str As Byte()

        ' This is the fixed number of bytes taken from the file. Its Base64 text is always 15414 /
        ' 3 * 4 = 5138 * 4 = 20552 characters.
        Const DATA_SIZE_ICON_DATA As Integer = 15414

        'XML霑｢?ｽ｢譎い?ｽ､闕ｳ?ｸﾂ竏壹?蛟ｩ?ｽｳ?ｽｰ髯ｦ謔ｶ?ｽｰ?ｽｪXML郢晢ｽｻ繝ｻ?ｿ?ｽ?ｽｨ遶翫??Load繝ｻ荳環桁?ｽｫ隨ｳ??はe?ｿ?ｽ繝ｻ
        soapXmlDoc.LoadXml(xmlMessage)

        '郢晢ｽｻXmlNamespaceManager邵ｺ?ｮ逕ｻｴ隰幢｣ｰ
        Dim xmlNameManager As New Xml.XmlNamespaceManager(soapXmlDoc.NameTable)

        '郢昴・?ｽｩ陋幢ｽｻ逶ｾ??????繝ｻ?ｿ?ｽ?ｽｭ?ｽｲ驍ｵ?ｻ?ｿ?ｽ?ｽｲ邵ｲ竏ｵ?ｽｾ?ｽｧ邵ｺ??｡郢晏現?ｽｻ髯具ｽｹ?ｽ｡髯晢ｽｰ?ｽｿ
        xmlNameManager.AddNamespace("m", MessageNamespace)

        ' A missing file makes the FileStream constructor throw. The Catch then sets False, and
        ' the Finally finds no file to delete.
        Try
            'Open file
            fs = New System.IO.FileStream(fileName, IO.FileMode.Open)
            ' ReDim with size minus one gives indexes 0 through 15413, exactly 15414 bytes, all of
            ' them zero at first.
            ReDim str(DATA_SIZE_ICON_DATA - 1)
            ' The count returned by Read is not kept, so a file shorter than 15414 bytes leaves
            ' zero bytes at the end of the buffer, and these are encoded too; bytes after 15414
            ' are never read.
            Call fs.Read(str, 0, DATA_SIZE_ICON_DATA)
            ' The value is written straight into the caller's object, which must not be Nothing,
            ' or the Catch path is taken.
            OpenapiApp.IconData = System.Convert.ToBase64String(str)

            '隰ｴ螟ｲ?ｽｾ?ｽｰ鬩包ｽｸ邵ｺ蜉ｱ痩郢ｧ荵昴・?ｽｰ?ｿ讓?｡ｩ?ｽ､?ｽｪ
            result = True

        Catch ex As Exception

            nList = Nothing
            ' The caller gets False, and IconData keeps the value it had before the call.
            result = False

        Finally
            'Close file
            If fs IsNot Nothing Then
                ' On Windows, a handle still open on this stream would make File.Delete throw, so
                ' the close comes first.
                fs.Close()
            End If
            fs = Nothing

            '???????
            If (System.IO.File.Exists(fileName)) Then
                ' Every call that reaches the Finally consumes the file, so a second call cannot
                ' read it again. An exception from Delete leaves the Finally and reaches the
                ' caller.
                System.IO.File.Delete(fileName)
            End If
        End Try

        ' Assigning to the function name sets the value that End Function returns.
        SetOpenapiIconData_App = result

    End Function

    ''' <summary>
    ''' Builds a fresh list with one COpenapiAppGroup per OpenapiAppGroup element, using the same
    ''' document-wide positional pairing as SetOpenapiAppList.
    ''' </summary>
    Public Shared Function SetOpenapiAppGroupList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef OpenapiAppGroupList As COpenapiAppGroupList) As Boolean

        'SoapXml-owXML閾エ?ｿ荵昶穐遶托ｿキ隨ｬ?ｭ?ｿ?ｽ断ソウ?ｽｾ陞｢?ｽｰ隰臥紫鴻｢守。繝ｻ?ｿ?ｽ??
        Dim soapXmlDoc As New Xml.XmlDocument()
        soapXmlDoc.XmlResolver = Nothing

        Dim nList As Xml.XmlNodeList
        Dim nNode As Xml.XmlNode
        Dim nPNode As Xml.XmlNode
        Dim unit As COpenapiAppGroup
        Dim i As Integer = 0

        'XML霑｢?ｽ｢譎い?ｽ､闕ｳ?ｸﾂ竏壹?蛟ｩ?ｽｳ?ｽｰ髯ｦ謔ｶ?ｽｰ?ｽｪXML郢晢ｽｻ繝ｻ?ｿ?ｽ?ｽｨ遶翫??Load繝ｻ荳環桁?ｽｫ隨ｳ??はe?ｿ?ｽ繝ｻ
        soapXmlDoc.LoadXml(xmlMessage)

        '郢晢ｽｻXmlNamespaceManager邵ｺ?ｮ逕ｻｴ隰幢｣ｰ
        Dim xmlNameManager As System.Xml.XmlNamespaceManager
        xmlNameManager = New Xml.XmlNamespaceManager(soapXmlDoc.NameTable)

        '郢昴・?ｽｩ陋幢ｽｻ逶ｾ??????繝ｻ?ｿ?ｽ?ｽｭ?ｽｲ驍ｵ?ｻ?ｿ?ｽ?ｽｲ邵ｲ竏ｵ?ｽｾ?ｽｧ邵ｺ??｡郢晏現?ｽｻ髯具ｽｹ?ｽ｡髯晢ｽｰ?ｽｿ
        xmlNameManager.AddNamespace("m", MessageNamespace)

        Try
            nList = soapXmlDoc.SelectNodes("//OpenapiAppGroup")

            'XML郢敖郢昜サ讙趣沒??ｽ｡隲､?ｽ､鬮ｱ謔ｶ笘・?ｽｲ邵ｲ竏彖∫ｸｺ?ｪ驕会ｽｩ邵ｺ蜿･竏磯お?ｰ?ｽｦ髯ｦ?ｼ繝ｻ?ｿ?ｽ?ｽｽ謫ｾ?ｿ邵ｺ??ｼ邵ｺ繝ｻ笳守ｸｺ蜉ｱ笳・??励・邵ｺ蜉ｱ笳・
            If nList Is Nothing Then
                'AppListMatchCode陷茨ｽｱ陝ゑｽｮ繝ｻ?ｿ?ｽ譏ｴ?ｽｿ?ｽｭ髮ゅ・?ｿ隰ｴ螟ｲ?ｽｾ?ｽ｡隶捺阜??
                Return False
            End If

            '繝ｻ?ｿ?ｽ距トｽ鬮磯亂蜍謎ｺ包ｽｨ諛茨ｽｼ繝ｻ?ｿ?ｽ?ｽ｢邵ｲ繝ｻ笙・??ｽｸ闖ｴ蜷ｶ蜉ｱ??髮区悁竊楢包ｽｶ鬩包ｽｨ隰ｴ?ｽｾ?ｿ邵ｺ蟶呻ｿｽ邵ｺ繝ｻ?ｽｨ謔ｶ?ｽｵ??
            OpenapiAppGroupList = New COpenapiAppGroupList

            '隲､?ｽ､鬩穂ｹ昶・邵ｺ蜉ｱ?ｻ?ｽ｣?ｿ讓?｡ｩ?ｽ､?ｽｪ阮吶彫邵ｲ竏ｵ?ｽｾ蛹ｻ?ｻ?ｿ?ｽ邵ｺ繝ｻ?ｺ郢晏現??邵ｺ?ｮXML驥?邵ｺ譏懶ｽｼ蜉ｱ表邵ｲ譎・け邵ｲ蝣､笳・?∬抄隲｢繝ｻ?ｿ?ｽ?ｽ｢隰蜷ｶ??邵ｺ譴ｧ笳・

            For Each nNode In nList

                unit = New COpenapiAppGroup

                ' Each of the four child queries ignores nNode and indexes its own document-wide
                ' match list by i. For example, take groups A and B where A has no Index text:
                ' Item(0) is B's Index, so A is added with B's index, and Item(1) is Nothing, so
                ' processing B throws and the method ends with False.
                unit.Index = nNode.SelectNodes("//OpenapiAppGroup/Index/text()", xmlNameManager).Item(i).Value
                unit.IconRegistration = nNode.SelectNodes("//OpenapiAppGroup/IconRegistration/text()", xmlNameManager).Item(i).Value
                unit.Enable = nNode.SelectNodes("//OpenapiAppGroup/Enable/text()", xmlNameManager).Item(i).Value
                unit.GroupName = nNode.SelectNodes("//OpenapiAppGroup/GroupName/text()", xmlNameManager).Item(i).Value
                OpenapiAppGroupList.Add(unit)

                'if????????
                i = i + 1
            Next

            '隰ｴ螟ｲ?ｽｾ?ｽｰ鬩包ｽｸ邵ｺ蜉ｱ痩郢ｧ荵昴・?ｽｰ?ｿ讓?｡ｩ?ｽ､?ｽｪ
            Return True


        Catch ex As Exception
            ' The function falls through to the default False, and the new list keeps the groups
            ' added before the exception.
            nList = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Works like SetOpenapiIconData_App, with the same fixed read size and file deletion, but
    ''' writes to OpenapiAppGroup.IconData.
    ''' </summary>
    Public Shared Function SetOpenapiIconData_Group(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByRef OpenapiAppGroup As COpenapiAppGroup) As Boolean

        'SoapXml-owXML閾エ?ｿ荵昶穐遶托ｿキ隨ｬ?ｭ?ｿ?ｽ断ソウ?ｽｾ陞｢?ｽｰ隰臥紫鴻｢守。繝ｻ?ｿ?ｽ??
        Dim soapXmlDoc As New Xml.XmlDocument()
        soapXmlDoc.XmlResolver = Nothing

        Dim nList As Xml.XmlNodeList
        Dim nNode As Xml.XmlNode
        Dim nPNode As Xml.XmlNode
        Dim i As Integer = 0
        ' A Boolean starts as False, so the Catch below needs no assignment for the call to report
        ' failure.
        Dim result As Boolean

        Dim fs As System.IO.FileStream = Nothing
        Dim iconData As String
        Dim str As Byte()

        Const DATA_SIZE_ICON_DATA As Integer = 15414

        'XML霑｢?ｽ｢譎い?ｽ､闕ｳ?ｸﾂ竏壹?蛟ｩ?ｽｳ?ｽｰ髯ｦ謔ｶ?ｽｰ?ｽｪXML郢晢ｽｻ繝ｻ?ｿ?ｽ?ｽｨ遶翫??Load繝ｻ荳環桁?ｽｫ隨ｳ??はe?ｿ?ｽ繝ｻ
        soapXmlDoc.LoadXml(xmlMessage)

        '郢晢ｽｻXmlNamespaceManager邵ｺ?ｮ逕ｻｴ隰幢｣ｰ
        Dim xmlNameManager As New Xml.XmlNamespaceManager(soapXmlDoc.NameTable)

        '郢昴・?ｽｩ陋幢ｽｻ逶ｾ??????繝ｻ?ｿ?ｽ?ｽｭ?ｽｲ驍ｵ?ｻ?ｿ?ｽ?ｽｲ邵ｲ竏ｵ?ｽｾ?ｽｧ邵ｺ??｡郢晏現?ｽｻ髯具ｽｹ?ｽ｡髯晢ｽｰ?ｽｿ
        xmlNameManager.AddNamespace("m", MessageNamespace)

        Try
            'Open file
            fs = New System.IO.FileStream(fileName, IO.FileMode.Open)
            ReDim str(DATA_SIZE_ICON_DATA - 1)
            Call fs.Read(str, 0, DATA_SIZE_ICON_DATA)
            OpenapiAppGroup.IconData = System.Convert.ToBase64String(str)

            '隰ｴ螟ｲ?ｽｾ?ｽｰ鬩包ｽｸ邵ｺ蜉ｱ痩郢ｧ荵昴・?ｽｰ?ｿ讓?｡ｩ?ｽ､?ｽｪ
            result = True

        Catch ex As Exception

            ' Only the cleanup in the Finally follows, and result keeps its initial False.
            nList = Nothing

        Finally
            'Close file
            If fs IsNot Nothing Then
                fs.Close()
            End If
            fs = Nothing


            '???????
            If (System.IO.File.Exists(fileName)) Then
                ' The file is consumed here just as in the app icon reader: it is removed after
                ' success or failure.
                System.IO.File.Delete(fileName)
            End If

        End Try

        SetOpenapiIconData_Group = result

    End Function

    ''' <summary>
    ''' Builds a fresh list with one CGroupAffiliationApp per GroupAffiliationApp element found
    ''' anywhere in the document.
    ''' </summary>
    Public Shared Function SetGroupAffiliationAppList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef GroupAffiliationAppList As CGroupAffiliationAppList) As Boolean


        'SoapXml-owXML閾エ?ｿ荵昶穐遶托ｿキ隨ｬ?ｭ?ｿ?ｽ断ソウ?ｽｾ陞｢?ｽｰ隰臥紫鴻｢守。繝ｻ?ｿ?ｽ??
        Dim soapXmlDoc As New Xml.XmlDocument()
        soapXmlDoc.XmlResolver = Nothing

        Dim nList As Xml.XmlNodeList
        Dim nNode As Xml.XmlNode
        Dim nPNode As Xml.XmlNode
        Dim unit As CGroupAffiliationApp
        Dim i As Integer = 0

        'XML霑｢?ｽ｢譎い?ｽ､闕ｳ?ｸﾂ竏壹?蛟ｩ?ｽｳ?ｽｰ髯ｦ謔ｶ?ｽｰ?ｽｪXML郢晢ｽｻ繝ｻ?ｿ?ｽ?ｽｨ遶翫??Load繝ｻ荳環桁?ｽｫ隨ｳ??はe?ｿ?ｽ繝ｻ
        soapXmlDoc.LoadXml(xmlMessage)

        '郢晢ｽｻXmlNamespaceManager邵ｺ?ｮ逕ｻｴ隰幢｣ｰ
        Dim xmlNameManager As System.Xml.XmlNamespaceManager
        xmlNameManager = New Xml.XmlNamespaceManager(soapXmlDoc.NameTable)

        '郢昴・?ｽｩ陋幢ｽｻ逶ｾ??????繝ｻ?ｿ?ｽ?ｽｭ?ｽｲ驍ｵ?ｻ?ｿ?ｽ?ｽｲ邵ｲ竏ｵ?ｽｾ?ｽｧ邵ｺ??｡郢晏現?ｽｻ髯具ｽｹ?ｽ｡髯晢ｽｰ?ｽｿ
        xmlNameManager.AddNamespace("m", MessageNamespace)

        Try
            nList = soapXmlDoc.SelectNodes("//GroupAffiliationApp")

            'XML郢敖郢昜サ讙趣沒??ｽ｡隲､?ｽ､鬮ｱ謔ｶ笘・?ｽｲ邵ｲ竏彖∫ｸｺ?ｪ驕会ｽｩ邵ｺ蜿･竏磯お?ｰ?ｽｦ髯ｦ?ｼ繝ｻ?ｿ?ｽ?ｽｽ謫ｾ?ｿ邵ｺ??ｼ邵ｺ繝ｻ笳守ｸｺ蜉ｱ笳・??励・邵ｺ蜉ｱ笳・
            If nList Is Nothing Then
                'AppListMatchCode陷茨ｽｱ陝ゑｽｮ繝ｻ?ｿ?ｽ譏ｴ?ｽｿ?ｽｭ髮ゅ・?ｿ隰ｴ螟ｲ?ｽｾ?ｽ｡隶捺阜??
                Return False
            End If

            '繝ｻ?ｿ?ｽ距トｽ鬮磯亂蜍謎ｺ包ｽｨ諛茨ｽｼ繝ｻ?ｿ?ｽ?ｽ｢邵ｲ繝ｻ笙・??ｽｸ闖ｴ蜷ｶ蜉ｱ??髮区悁竊楢包ｽｶ鬩包ｽｨ隰ｴ?ｽｾ?ｿ邵ｺ蟶呻ｿｽ邵ｺ繝ｻ?ｽｨ謔ｶ?ｽｵ??
            GroupAffiliationAppList = New CGroupAffiliationAppList

            '隲､?ｽ､鬩穂ｹ昶・邵ｺ蜉ｱ?ｻ?ｽ｣?ｿ讓?｡ｩ?ｽ､?ｽｪ阮吶彫邵ｲ竏ｵ?ｽｾ蛹ｻ?ｻ?ｿ?ｽ邵ｺ繝ｻ?ｺ郢晏現??邵ｺ?ｮXML驥?邵ｺ譏懶ｽｼ蜉ｱ表邵ｲ譎・け邵ｲ蝣､笳・?∬抄隲｢繝ｻ?ｿ?ｽ?ｽ｢隰蜷ｶ??邵ｺ譴ｧ笳・

            For Each nNode In nList

                unit = New CGroupAffiliationApp

                ' Each child is read from this GroupAffiliationApp; a missing or empty one leaves the
                ' field at the value it got from New.
                nPNode = nNode.SelectSingleNode("AppId/text()", xmlNameManager)
                If nPNode IsNot Nothing Then
                    ' Unlike the positional readers, these paths are relative to nNode, so each
                    ' value comes from this element's own child, and a gap in one element cannot
                    ' move values into another.
                    unit.AppId = nNode.SelectSingleNode("AppId/text()", xmlNameManager).Value
                End If

                nPNode = nNode.SelectSingleNode("AppName/text()", xmlNameManager)
                If nPNode IsNot Nothing Then
                    unit.AppName = nNode.SelectSingleNode("AppName/text()", xmlNameManager).Value
                End If

                nPNode = nNode.SelectSingleNode("AppGroupIndex/text()", xmlNameManager)
                If nPNode IsNot Nothing Then
                    unit.AppGroupIndex = nNode.SelectSingleNode("AppGroupIndex/text()", xmlNameManager).Value
                End If

                ' An element with none of the three children still adds an item that holds only
                ' its constructor defaults.
                GroupAffiliationAppList.Add(unit)

                'if????????
                i = i + 1
            Next

            '隰ｴ螟ｲ?ｽｾ?ｽｰ鬩包ｽｸ邵ｺ蜉ｱ痩郢ｧ荵昴・?ｽｰ?ｿ讓?｡ｩ?ｽ､?ｽｪ
            Return True


        Catch ex As Exception
            ' The function falls through to the default False, and the new list keeps the items
            ' added before the exception.
            nList = Nothing

        End Try

    End Function

    ''' <summary>
    ''' Fills a fresh list with one CPanelTopMenu per PanelTopMenuList element. Index and
    ''' SelectFunction are read by document-wide position, and group entries also get a group id
    ''' that is found through their Index.
    ''' </summary>
    Public Shared Function SetPanelTopMenu(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef PanelTopMenuList As CPanelTopMenuList) As Boolean


        'SoapXml-owXML閾エ?ｿ荵昶穐遶托ｿキ隨ｬ?ｭ?ｿ?ｽ断ソウ?ｽｾ陞｢?ｽｰ隰臥紫鴻｢守。繝ｻ?ｿ?ｽ??
        Dim soapXmlDoc As New Xml.XmlDocument()
        soapXmlDoc.XmlResolver = Nothing

        Dim nList As Xml.XmlNodeList
        Dim nNode As Xml.XmlNode
        Dim nPNode As Xml.XmlNode
        Dim unit As CPanelTopMenu
        Dim i As Integer = 0

        'XML霑｢?ｽ｢譎い?ｽ､闕ｳ?ｸﾂ竏壹?蛟ｩ?ｽｳ?ｽｰ髯ｦ謔ｶ?ｽｰ?ｽｪXML郢晢ｽｻ繝ｻ?ｿ?ｽ?ｽｨ遶翫??Load繝ｻ荳環桁?ｽｫ隨ｳ??はe?ｿ?ｽ繝ｻ
        soapXmlDoc.LoadXml(xmlMessage)

        '郢晢ｽｻXmlNamespaceManager邵ｺ?ｮ逕ｻｴ隰幢｣ｰ
        Dim xmlNameManager As System.Xml.XmlNamespaceManager
        xmlNameManager = New Xml.XmlNamespaceManager(soapXmlDoc.NameTable)

        '郢昴・?ｽｩ陋幢ｽｻ逶ｾ??????繝ｻ?ｿ?ｽ?ｽｭ?ｽｲ驍ｵ?ｻ?ｿ?ｽ?ｽｲ邵ｲ竏ｵ?ｽｾ?ｽｧ邵ｺ??｡郢晏現?ｽｻ髯具ｽｹ?ｽ｡髯晢ｽｰ?ｽｿ
        xmlNameManager.AddNamespace("m", MessageNamespace)

        Try
            nList = soapXmlDoc.SelectNodes("//PanelTopMenuList")

            'XML郢敖郢昜サ讙趣沒??ｽ｡隲､?ｽ､鬮ｱ謔ｶ笘・?ｽｲ邵ｲ竏彖∫ｸｺ?ｪ驕会ｽｩ邵ｺ蜿･竏磯お?ｰ?ｽｦ髯ｦ?ｼ繝ｻ?ｿ?ｽ?ｽｽ謫ｾ?ｿ邵ｺ??ｼ邵ｺ繝ｻ笳守ｸｺ蜉ｱ笳・??励・邵ｺ蜉ｱ笳・
            If nList Is Nothing Then
                'AppListMatchCode陷茨ｽｱ陝ゑｽｮ繝ｻ?ｿ?ｽ譏ｴ?ｽｿ?ｽｭ髮ゅ・?ｿ隰ｴ螟ｲ?ｽｾ?ｽ｡隶捺阜??
                Return False
            End If

            '繝ｻ?ｿ?ｽ距トｽ鬮磯亂蜍謎ｺ包ｽｨ諛茨ｽｼ繝ｻ?ｿ?ｽ?ｽ｢邵ｲ繝ｻ笙・??ｽｸ闖ｴ蜷ｶ蜉ｱ??髮区悁竊楢包ｽｶ鬩包ｽｨ隰ｴ?ｽｾ?ｿ邵ｺ蟶呻ｿｽ邵ｺ繝ｻ?ｽｨ謔ｶ?ｽｵ??
            PanelTopMenuList = New CPanelTopMenuList

            '隲､?ｽ､鬩穂ｹ昶・邵ｺ蜉ｱ?ｻ?ｽ｣?ｿ讓?｡ｩ?ｽ､?ｽｪ阮吶彫邵ｲ竏ｵ?ｽｾ蛹ｻ?ｻ?ｿ?ｽ邵ｺ繝ｻ?ｺ郢晏現??邵ｺ?ｮXML驥?邵ｺ譏懶ｽｼ蜉ｱ表邵ｲ譎・け邵ｲ蝣､笳・?∬抄隲｢繝ｻ?ｿ?ｽ?ｽ｢隰蜷ｶ??邵ｺ譴ｧ笳・

            For Each nNode In nList

                unit = New CPanelTopMenu

                unit.Index = nNode.SelectNodes("//PanelTopMenuList/Index/text()", xmlNameManager).Item(i).Value
                ' SelectFunction must be present for every element, just like Index, or the
                ' positional read fails.
                unit.SelectFunction = nNode.SelectNodes("//PanelTopMenuList/SelectFunction/text()", xmlNameManager).Item(i).Value
                ' The comparison is exact and case-sensitive, so "openapiappgroup" would not take
                ' this branch.
                If unit.SelectFunction.Equals("OpenapiAppGroup") Then
                    ' In XPath, [n] is a 1-based position among PanelTopMenuList siblings under
                    ' one parent, so Index must equal the element's position. For example, Index
                    ' "2" builds "//PanelTopMenuList[2]/OpenapiAppGroupId/text()", which reads the
                    ' second entry's id. Index "0", or one past the last entry, matches nothing,
                    ' and reading Value on Nothing throws, ending with False.
                    unit.OpenapiAppGroupId = nNode.SelectSingleNode(String.Format("//PanelTopMenuList[{0}]/OpenapiAppGroupId/text()", unit.Index)).Value
                End If

                ' Entries with any other SelectFunction keep OpenapiAppGroupId at its default.
                PanelTopMenuList.Add(unit)

                'if????????
                i = i + 1
            Next

            '隰ｴ螟ｲ?ｽｾ?ｽｰ鬩包ｽｸ邵ｺ蜉ｱ痩郢ｧ荵昴・?ｽｰ?ｿ讓?｡ｩ?ｽ､?ｽｪ
            Return True


        Catch ex As Exception
            nList = Nothing

        End Try

    End Function

    ''' <summary>
    ''' Fills a fresh list, pairing each OpenapiApplicationEntry with the i-th Index and Name text
    ''' found anywhere in the document.
    ''' </summary>
    Public Shared Function SetOpenapiApplicationEntryList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef OpenapiApplicationEntryList As COpenapiApplicationEntryList) As Boolean


        'SoapXml-owXML閾エ?ｿ荵昶穐遶托ｿキ隨ｬ?ｭ?ｿ?ｽ断ソウ?ｽｾ陞｢?ｽｰ隰臥紫鴻｢守。繝ｻ?ｿ?ｽ??
        Dim soapXmlDoc As New Xml.XmlDocument()
        soapXmlDoc.XmlResolver = Nothing

        Dim nList As Xml.XmlNodeList
        Dim nNode As Xml.XmlNode
        Dim nPNode As Xml.XmlNode
        Dim unit As COpenapiApplicationEntry
        Dim i As Integer = 0

        'XML霑｢?ｽ｢譎い?ｽ､闕ｳ?ｸﾂ竏壹?蛟ｩ?ｽｳ?ｽｰ髯ｦ謔ｶ?ｽｰ?ｽｪXML郢晢ｽｻ繝ｻ?ｿ?ｽ?ｽｨ遶翫??Load繝ｻ荳環桁?ｽｫ隨ｳ??はe?ｿ?ｽ繝ｻ
        soapXmlDoc.LoadXml(xmlMessage)

        '郢晢ｽｻXmlNamespaceManager邵ｺ?ｮ逕ｻｴ隰幢｣ｰ
        Dim xmlNameManager As System.Xml.XmlNamespaceManager
        xmlNameManager = New Xml.XmlNamespaceManager(soapXmlDoc.NameTable)

        '郢昴・?ｽｩ陋幢ｽｻ逶ｾ??????繝ｻ?ｿ?ｽ?ｽｭ?ｽｲ驍ｵ?ｻ?ｿ?ｽ?ｽｲ邵ｲ竏ｵ?ｽｾ?ｽｧ邵ｺ??｡郢晏現?ｽｻ髯具ｽｹ?ｽ｡髯晢ｽｰ?ｽｿ
        xmlNameManager.AddNamespace("m", MessageNamespace)

        Dim soap_nList As Xml.XmlNodeList = soapXmlDoc.SelectNodes("//OpenapiApplicationEntry")

        Try
            nList = soapXmlDoc.SelectNodes("//OpenapiApplicationEntry")

            'XML郢敖郢昜サ讙趣沒??ｽ｡隲､?ｽ､鬮ｱ謔ｶ笘・?ｽｲ邵ｲ竏彖∫ｸｺ?ｪ驕会ｽｩ邵ｺ蜿･竏磯お?ｰ?ｽｦ髯ｦ?ｼ繝ｻ?ｿ?ｽ?ｽｽ謫ｾ?ｿ邵ｺ??ｼ邵ｺ繝ｻ笳守ｸｺ蜉ｱ笳・??励・邵ｺ蜉ｱ笳・
            If nList Is Nothing Then
                'AppListMatchCode陷茨ｽｱ陝ゑｽｮ繝ｻ?ｿ?ｽ譏ｴ?ｽｿ?ｽｭ髮ゅ・?ｿ隰ｴ螟ｲ?ｽｾ?ｽ｡隶捺阜??
                Return False
            End If

            '繝ｻ?ｿ?ｽ距トｽ鬮磯亂蜍謎ｺ包ｽｨ諛茨ｽｼ繝ｻ?ｿ?ｽ?ｽ｢邵ｲ繝ｻ笙・??ｽｸ闖ｴ蜷ｶ蜉ｱ??髮区悁竊楢包ｽｶ鬩包ｽｨ隰ｴ?ｽｾ?ｿ邵ｺ蟶呻ｿｽ邵ｺ繝ｻ?ｽｨ謔ｶ?ｽｵ??
            OpenapiApplicationEntryList = New COpenapiApplicationEntryList

            '隲､?ｽ､鬩穂ｹ昶・邵ｺ蜉ｱ?ｻ?ｽ｣?ｿ讓?｡ｩ?ｽ､?ｽｪ阮吶彫邵ｲ竏ｵ?ｽｾ蛹ｻ?ｻ?ｿ?ｽ邵ｺ繝ｻ?ｺ郢晏現??邵ｺ?ｮXML驥?邵ｺ譏懶ｽｼ蜉ｱ表邵ｲ譎・け邵ｲ蝣､笳・?∬抄隲｢繝ｻ?ｿ?ｽ?ｽ｢隰蜷ｶ??邵ｺ譴ｧ笳・

            For Each nNode In nList

                unit = New COpenapiApplicationEntry

                ' Index and Name are both needed for each element. A missing text shifts the
                ' values of later entries, or throws at the end of the match list, which returns
                ' False.
                unit.Index = nNode.SelectNodes("//OpenapiApplicationEntry/Index/text()", xmlNameManager).Item(i).Value
                unit.Name = nNode.SelectNodes("//OpenapiApplicationEntry/Name/text()", xmlNameManager).Item(i).Value

                OpenapiApplicationEntryList.Add(unit)

                'if????????
                i = i + 1
            Next

            '隰ｴ螟ｲ?ｽｾ?ｽｰ鬩包ｽｸ邵ｺ蜉ｱ痩郢ｧ荵昴・?ｽｰ?ｿ讓?｡ｩ?ｽ､?ｽｪ
            Return True


        Catch ex As Exception
            ' The function falls through to the default False, and the entries added before the
            ' failure stay in the new list.
            nList = Nothing

        End Try

    End Function

    ''' <summary>
    ''' Get Parameter
    ''' </summary>
    Public Shared Function SetSystemSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef SystemPermanentSetting As CSystemPermanentSetting) As Boolean

        ' Copies KeyMode and the device name and address from the XML into the caller's existing
        ' object. A field whose text is absent keeps its current value.
        Dim soapXmlDoc As New Xml.XmlDocument()
        soapXmlDoc.XmlResolver = Nothing

        Dim nPNode As Xml.XmlNode

        'XML郢晢ｽｻ繝ｻ?ｿ?ｽ?ｽｨ遶翫??Load繝ｻ荳環桁?ｽｫ隨ｳ??はe?ｿ?ｽ繝ｻ
        soapXmlDoc.LoadXml(xmlMessage)

        '郢晢ｽｻXmlNamespaceManager邵ｺ?ｮ逕ｻｴ隰幢｣ｰ
        Dim xmlNameManager As New Xml.XmlNamespaceManager(soapXmlDoc.NameTable)

        '郢昴・?ｽｩ陋幢ｽｻ逶ｾ??????繝ｻ?ｿ?ｽ?ｽｭ?ｽｲ驍ｵ?ｻ?ｿ?ｽ?ｽｲ邵ｲ竏ｵ?ｽｾ?ｽｧ邵ｺ??｡郢晏現?ｽｻ髯具ｽｹ?ｽ｡髯晢ｽｰ?ｽｿ
        xmlNameManager.AddNamespace("m", MessageNamespace)

        nPNode = soapXmlDoc.SelectSingleNode("//System")

        Try
            nPNode = soapXmlDoc.SelectSingleNode("//System")

            ' If there is no System element, nothing is written and False is returned.
            If (nPNode Is Nothing) Then
                Return False
            End If

            '隴鯉ｽｳ隰ｭ?ｻ繝ｻ?ｽｮ謔ｶ?ｽｰ?ｿ讓?｡ｩ?ｽ､?ｽｪ隰ｴ怜硬??

            nPNode = soapXmlDoc.SelectSingleNode("//System/KeyMode/text()")
            ' The search starts from the document root, so it takes the first KeyMode under any
            ' System element in document order.
            If nPNode IsNot Nothing Then
                SystemPermanentSetting.KeyMode = nPNode.Value
            End If

            nPNode = soapXmlDoc.SelectSingleNode("//System/DeviceNameAddrSetting/Address/text()")
            If nPNode IsNot Nothing Then
                ' DeviceNameAddrSetting must already exist on the passed object; if it is Nothing,
                ' this line throws and the method returns False, with KeyMode already written.
                SystemPermanentSetting.DeviceNameAddrSetting.Address = nPNode.Value
            End If

            nPNode = soapXmlDoc.SelectSingleNode("//System/DeviceNameAddrSetting/Name/text()")
            If nPNode IsNot Nothing Then
                SystemPermanentSetting.DeviceNameAddrSetting.Name = nPNode.Value
            End If

            ' True only means that a System element existed; it does not tell how many fields were
            ' present.
            Return True
        Catch ex As Exception
            ' Reaching the Catch yields the default False, and the fields set before the exception
            ' keep their new values.
            nPNode = Nothing
        End Try


    End Function

    ''' <summary>
    ''' Get Parameter
    ''' </summary>
    Public Shared Function SetDateTimeSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef SystemPermanentSetting As CDateTimeSetting) As Boolean

        ' Copies the date, time, time zone and summer-time values from the DateTime element into
        ' the caller's object field by field; fields with absent text stay unchanged.
        Dim soapXmlDoc As New Xml.XmlDocument()
        soapXmlDoc.XmlResolver = Nothing

        Dim nPNode As Xml.XmlNode

        'XML郢晢ｽｻ繝ｻ?ｿ?ｽ?ｽｨ遶翫??Load繝ｻ荳環桁?ｽｫ隨ｳ??はe?ｿ?ｽ繝ｻ
        soapXmlDoc.LoadXml(xmlMessage)

        '郢晢ｽｻXmlNamespaceManager邵ｺ?ｮ逕ｻｴ隰幢｣ｰ
        Dim xmlNameManager As New Xml.XmlNamespaceManager(soapXmlDoc.NameTable)

        '郢昴・?ｽｩ陋幢ｽｻ逶ｾ??????繝ｻ?ｿ?ｽ?ｽｭ?ｽｲ驍ｵ?ｻ?ｿ?ｽ?ｽｲ邵ｲ竏ｵ?ｽｾ?ｽｧ邵ｺ??｡郢晏現?ｽｻ髯具ｽｹ?ｽ｡髯晢ｽｰ?ｽｿ
        xmlNameManager.AddNamespace("m", MessageNamespace)

        nPNode = soapXmlDoc.SelectSingleNode("//DateTime")

        Try
            nPNode = soapXmlDoc.SelectSingleNode("//DateTime")

            ' If there is no DateTime element, nothing is written and False is returned.
            If (nPNode Is Nothing) Then
                Return False
            End If

            '隴鯉ｽｳ隰ｭ?ｻ繝ｻ?ｽｮ謔ｶ?ｽｰ?ｿ讓?｡ｩ?ｽ､?ｽｪ隰ｴ怜硬??

            nPNode = soapXmlDoc.SelectSingleNode("//DateTime/Time/Year/text()")
            If nPNode IsNot Nothing Then
                ' ComDateTime, its TimeZone2 and SummerTime must all be non-Nothing on the passed
                ' object. If one is Nothing, the line throws and the method returns False, keeping
                ' the fields already set.
                SystemPermanentSetting.ComDateTime.Year = nPNode.Value
            End If

            nPNode = soapXmlDoc.SelectSingleNode("//DateTime/Time/Month/text()")
            If nPNode IsNot Nothing Then
                SystemPermanentSetting.ComDateTime.Month = nPNode.Value
            End If

            nPNode = soapXmlDoc.SelectSingleNode("//DateTime/Time/Day/text()")
            If nPNode IsNot Nothing Then
                SystemPermanentSetting.ComDateTime.Day = nPNode.Value
            End If

            ' "Time/Hour" matches only an Hour directly under Time, so it never picks up the
            ' TimeZone2/Hour one level deeper.
            nPNode = soapXmlDoc.SelectSingleNode("//DateTime/Time/Hour/text()")
            If nPNode IsNot Nothing Then
                SystemPermanentSetting.ComDateTime.Hour = nPNode.Value
            End If

            nPNode = soapXmlDoc.SelectSingleNode("//DateTime/Time/Minute/text()")
            If nPNode IsNot Nothing Then
                SystemPermanentSetting.ComDateTime.Minute = nPNode.Value
            End If

            ' The time zone fields sit one level deeper, under Time/TimeZone2.
            nPNode = soapXmlDoc.SelectSingleNode("//DateTime/Time/TimeZone2/Enable/text()")
            If nPNode IsNot Nothing Then
                SystemPermanentSetting.ComDateTime.TimeZone2.Enable = nPNode.Value
            End If

            nPNode = soapXmlDoc.SelectSingleNode("//DateTime/Time/TimeZone2/GmtDirection/text()")
            If nPNode IsNot Nothing Then
                SystemPermanentSetting.ComDateTime.TimeZone2.GmtDirection = nPNode.Value
            End If

            nPNode = soapXmlDoc.SelectSingleNode("//DateTime/Time/TimeZone2/Hour/text()")
            If nPNode IsNot Nothing Then
                SystemPermanentSetting.ComDateTime.TimeZone2.Hour = nPNode.Value
            End If

            nPNode = soapXmlDoc.SelectSingleNode("//DateTime/Time/TimeZone2/Minute/text()")
            If nPNode IsNot Nothing Then
                SystemPermanentSetting.ComDateTime.TimeZone2.Minute = nPNode.Value
            End If

            ' SummerTime is a sibling of Time under DateTime, not a child of Time.
            nPNode = soapXmlDoc.SelectSingleNode("//DateTime/SummerTime/Enable/text()")
            If nPNode IsNot Nothing Then
                SystemPermanentSetting.SummerTime.Enable = nPNode.Value
            End If

            nPNode = soapXmlDoc.SelectSingleNode("//DateTime/SummerTime/Value/text()")
            If nPNode IsNot Nothing Then
                SystemPermanentSetting.SummerTime.Value = nPNode.Value
            End If

            ' True means that the DateTime element existed, however many of its fields were found.
            Return True
        Catch ex As Exception
            nPNode = Nothing
        End Try


    End Function

    ''' <summary>
    ''' Copies the lock flags of the OperationLevel element into the caller's COperationLevel and
    ''' rebuilds its ProtectCopyProgramList. Most flags are required: a missing one throws and ends
    ''' in False, with the earlier flags already written.
    ''' </summary>
    Public Shared Function SetOperationLevelSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef OperationLevel As COperationLevel) As Boolean

        Dim soapXmlDoc As New Xml.XmlDocument()
        soapXmlDoc.XmlResolver = Nothing

        Dim nPNode As Xml.XmlNode
        Dim nList As Xml.XmlNodeList

        'XML郢晢ｽｻ繝ｻ?ｿ?ｽ?ｽｨ遶翫??Load繝ｻ荳環桁?ｽｫ隨ｳ??はe?ｿ?ｽ繝ｻ
        soapXmlDoc.LoadXml(xmlMessage)

        '郢晢ｽｻXmlNamespaceManager邵ｺ?ｮ逕ｻｴ隰幢｣ｰ
        Dim xmlNameManager As New Xml.XmlNamespaceManager(soapXmlDoc.NameTable)

        '郢昴・?ｽｩ陋幢ｽｻ逶ｾ??????繝ｻ?ｿ?ｽ?ｽｭ?ｽｲ驍ｵ?ｻ?ｿ?ｽ?ｽｲ邵ｲ竏ｵ?ｽｾ?ｽｧ邵ｺ??｡郢晏現?ｽｻ髯具ｽｹ?ｽ｡髯晢ｽｰ?ｽｿ
        xmlNameManager.AddNamespace("m", MessageNamespace)

        nPNode = soapXmlDoc.SelectSingleNode("//OperationLevel")

        Dim unitCProtectCopyProgram As CProtectCopyProgram

        Try
            nPNode = soapXmlDoc.SelectSingleNode("//OperationLevel")

            ' If there is no OperationLevel element, nothing is changed and False is returned.
            If (nPNode Is Nothing) Then
                Return False
            End If

            ' This flag is required: there is no Nothing check, so a missing or empty AddressLock
            ' text makes Value throw.
            OperationLevel.AddressLock = soapXmlDoc.SelectSingleNode("//OperationLevel/AddressLock/text()", xmlNameManager).Value
            OperationLevel.DeleteJobLock = soapXmlDoc.SelectSingleNode("//OperationLevel/DeleteJobLock/text()", xmlNameManager).Value
            OperationLevel.DirectEditAddressLock2 = soapXmlDoc.SelectSingleNode("//OperationLevel/DirectEditAddressLock2/text()", xmlNameManager).Value
            ' FromAddressLock2 and ChangeSynchronizedTrack are optional; they are the only two
            ' flags checked before their value is read.
            nPNode = soapXmlDoc.SelectSingleNode("//OperationLevel/FromAddressLock2/text()", xmlNameManager)
            If nPNode IsNot Nothing Then
                OperationLevel.FromAddressLock2 = nPNode.Value
            End If
            ' The remaining flags, up to ProgramFunctionByUser, are required in the same way as
            ' AddressLock.
            OperationLevel.MagnificationLock = soapXmlDoc.SelectSingleNode("//OperationLevel/MagnificationLock/text()", xmlNameManager).Value
            OperationLevel.OverlayLock = soapXmlDoc.SelectSingleNode("//OperationLevel/OverlayLock/text()", xmlNameManager).Value
            OperationLevel.PriorityJobChangeLock = soapXmlDoc.SelectSingleNode("//OperationLevel/PriorityJobChangeLock/text()", xmlNameManager).Value
            OperationLevel.AuthDataRegisterLock = soapXmlDoc.SelectSingleNode("//OperationLevel/AuthDataRegisterLock/text()", xmlNameManager).Value
            OperationLevel.OriginalSizeAutoDetectByUser = soapXmlDoc.SelectSingleNode("//OperationLevel/OriginalSizeAutoDetectByUser/text()", xmlNameManager).Value
            OperationLevel.ProgramFunctionByUser = soapXmlDoc.SelectSingleNode("//OperationLevel/ProgramFunctionByUser/text()", xmlNameManager).Value

            nPNode = soapXmlDoc.SelectSingleNode("//OperationLevel/ChangeSynchronizedTrack/text()", xmlNameManager)
            If nPNode IsNot Nothing Then
                OperationLevel.ChangeSynchronizedTrack = nPNode.Value
            End If

            ' If there are no ProtectCopyProgram elements, the list is empty and the new
            ' collection stays empty.
            nList = soapXmlDoc.SelectNodes("//OperationLevel/ProtectCopyProgramList/ProtectCopyProgram")

            OperationLevel.ProtectCopyProgramList = Nothing
            ' The collection is replaced, not cleared, so entries from an earlier call are
            ' dropped, and any other reference to the old collection keeps the old entries.
            OperationLevel.ProtectCopyProgramList = New CProtectCopyProgramCollection

            For Each nPnode1 As Xml.XmlNode In nList
                unitCProtectCopyProgram = New CProtectCopyProgram
                ' These paths are relative to the current ProtectCopyProgram, so KeyNo and Lock
                ' always come from the same element; both are required.
                unitCProtectCopyProgram.KeyNo = nPnode1.SelectSingleNode("KeyNo/text()", xmlNameManager).Value
                unitCProtectCopyProgram.Lock = nPnode1.SelectSingleNode("Lock/text()", xmlNameManager).Value
                OperationLevel.ProtectCopyProgramList.Add(unitCProtectCopyProgram)
            Next

            ' True is reached only after the loop; on a failure, the items added so far stay in
            ' the new collection.
            Return True

        Catch ex As Exception
            nPNode = Nothing
        End Try


    End Function

    ''' <summary>
    ''' Rebuilds StorageInf's hard disk list and the RAM list of StorageInf.Storage from the Storage
    ''' element, pairing each element with document-wide child matches by position.
    ''' </summary>
    Public Shared Function SetStorageInf(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef StorageInf As DataObjectV53.Device.AdminInfo.CStorageInf) As Boolean

        Dim soapXmlDoc As New Xml.XmlDocument()
        soapXmlDoc.XmlResolver = Nothing

        Dim nPNode As Xml.XmlNode
        Dim nList As Xml.XmlNodeList

        'XML郢晢ｽｻ繝ｻ?ｿ?ｽ?ｽｨ遶翫??Load繝ｻ荳環桁?ｽｫ隨ｳ??はe?ｿ?ｽ繝ｻ
        soapXmlDoc.LoadXml(xmlMessage)

        '郢晢ｽｻXmlNamespaceManager邵ｺ?ｮ逕ｻｴ隰幢｣ｰ
        Dim xmlNameManager As New Xml.XmlNamespaceManager(soapXmlDoc.NameTable)

        '郢昴・?ｽｩ陋幢ｽｻ逶ｾ??????繝ｻ?ｿ?ｽ?ｽｭ?ｽｲ驍ｵ?ｻ?ｿ?ｽ?ｽｲ邵ｲ竏ｵ?ｽｾ?ｽｧ邵ｺ??｡郢晏現?ｽｻ髯具ｽｹ?ｽ｡髯晢ｽｰ?ｽｿ
        xmlNameManager.AddNamespace("m", MessageNamespace)

        Dim hardDiskInof As CHardDisk
        Dim ramInfo As CRam

        Try

            nPNode = soapXmlDoc.SelectSingleNode("//Storage")

            ' If there is no Storage element, both lists stay untouched and False is returned.
            If (nPNode Is Nothing) Then
                Return False
            End If

            Dim i As Integer = 0
            StorageInf.HardDiskList = Nothing
            ' HardDiskList belongs directly to StorageInf, while RamList below belongs to
            ' StorageInf.Storage, which must not be Nothing.
            StorageInf.HardDiskList = New CHardDiskList

            nList = soapXmlDoc.SelectNodes("//Storage/HardDiskList/HardDisk")

            For Each m_node As Xml.XmlNode In nList
                hardDiskInof = New CHardDisk
                ' "//HardDisk/Name" matches a Name under any HardDisk in the document, not only
                ' those inside Storage/HardDiskList, so HardDisk elements elsewhere would shift
                ' the pairing. With disks D0 and D1, i = 0 reads D0's Name, Size and Used, and i =
                ' 1 reads D1's.
                hardDiskInof.Name = m_node.SelectNodes("//HardDisk/Name/text()", xmlNameManager).Item(i).Value
                hardDiskInof.Size = m_node.SelectNodes("//HardDisk/Size/text()", xmlNameManager).Item(i).Value
                hardDiskInof.Used = m_node.SelectNodes("//HardDisk/Used/text()", xmlNameManager).Item(i).Value
                StorageInf.HardDiskList.Add(hardDiskInof)
                i = i + 1
            Next

            'Ram information
            i = 0
            ' i was reset to zero just before, so the RAM entries index their own match lists from
            ' zero.
            StorageInf.Storage.RamList = Nothing
            StorageInf.Storage.RamList = New CRamList

            nList = soapXmlDoc.SelectNodes("//Storage/RamList/Ram")

            For Each m_node As Xml.XmlNode In nList
                ramInfo = New CRam
                ' The "//" before Size finds a Size at any depth under Ram, so a Size nested
                ' inside a child of Ram also counts toward the i-th match.
                ramInfo.Size = m_node.SelectNodes("//RamList/Ram//Size/text()", xmlNameManager).Item(i).Value
                ramInfo.StorageType = m_node.SelectNodes("//RamList/Ram//StorageType/text()", xmlNameManager).Item(i).Value
                ramInfo.Used = m_node.SelectNodes("//RamList/Ram//Used/text()", xmlNameManager).Item(i).Value
                StorageInf.Storage.RamList.Add(ramInfo)
                i = i + 1
            Next


            ' True is returned once both loops finish, even when either list is empty.
            Return True
        Catch ex As Exception
            ' The default False is returned, and a list that was already rebuilt keeps the items
            ' added before the failure.
            nPNode = Nothing
        End Try


    End Function

End Class

End Namespace
