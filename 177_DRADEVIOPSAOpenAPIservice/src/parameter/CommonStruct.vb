' Holds plain data classes that map service parameters to XML through XmlSerializer attributes,
' together with four typed collections built on CollectionBase. The data classes have no
' behaviour. Each public field becomes one child element. Nested objects and collection fields are
' created in their declarations, so a new instance has a full tree that callers can fill in
' without checking for Nothing. The collection classes (CRamCollection, CReportPrintCollection,
' CServerCollection, CSmbPrinterCollection) share one pattern: typed wrappers over the
' CollectionBase list, plus a shallow Copy and an ordered, element-by-element Equals overload.
Imports System.Collections
Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter
    ''' <summary>
    ''' Three settings fields, written as the elements Enable, SslTlsSetting and TimeOut. The code
    ''' does not give a unit or range for TimeOut.
    ''' </summary>
    Public Class CPswc
#Region "Members"
        ''' <summary>
        ''' With Unqualified form, the element is written and read without a namespace prefix. Every
        ''' element attribute in these classes uses it, so all child elements share the same
        ''' unqualified naming.
        ''' </summary>
        <XmlElement(ElementName:="Enable", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Enable As Boolean
        <XmlElement(ElementName:="SslTlsSetting", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public SslTlsSetting As String
        <XmlElement(ElementName:="TimeOut", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public TimeOut As Integer
#End Region
    End Class
End Namespace
Namespace parameter
    ''' <summary>
    ''' Four size or usage fields. TotalSize, Size and Used are Integer, so each is limited to
    ''' Integer range. Nothing here relates them to each other, for example Used to Size.
    ''' </summary>
    Public Class CRam
#Region "Members"
        <XmlElement(ElementName:="StorageType", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public StorageType As String
        <XmlElement(ElementName:="TotalSize", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public TotalSize As Integer
        <XmlElement(ElementName:="Size", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Size As Integer
        <XmlElement(ElementName:="Used", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Used As Integer
#End Region
    End Class
End Namespace

Namespace parameter
    ''' <summary>
    ''' A typed wrapper over CollectionBase.List. Because CollectionBase validates values, Add,
    ''' Insert, Remove and the Item setter reject Nothing with ArgumentNullException, so stored
    ''' elements are not Nothing when they are added through these members.
    ''' </summary>
    Public Class CRamCollection
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' Valid indexes run from 0 to Count - 1. Any other index makes the underlying list throw
        ''' ArgumentOutOfRangeException. The getter casts the stored object back to CRam.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CRam
            Get
                Return CType(List(index), CRam)
            End Get
            Set(ByVal Value As CRam)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the position where the value was stored, which is the end of the list. For
        ''' example, adding to a collection that holds two items returns 2.
        ''' </summary>
        Public Function Add(ByVal value As CRam) As Integer
            Add = List.Add(value)
        End Function

        ''' <summary>
        ''' Matches with the element's Equals. CRam does not override it, so this matches only the
        ''' same instance, not an equal-looking copy. Returns -1 when there is no match.
        ''' </summary>
        Public Function IndexOf(ByVal value As CRam) As Integer
            IndexOf = List.IndexOf(value)
        End Function

        ''' <summary>
        ''' The index may range from 0 to Count. Passing Count appends, and a smaller index moves
        ''' the later items up by one.
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CRam)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Removes only the first matching instance. Through CollectionBase, a value that is not in
        ''' the list raises ArgumentException rather than being ignored.
        ''' </summary>
        Public Sub Remove(ByVal value As CRam)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' Uses the same identity match as IndexOf, so a different CRam with identical field values
        ''' gives False.
        ''' </summary>
        Public Function Contains(ByVal value As CRam) As Boolean
            Contains = List.Contains(value)
        End Function

        ''' <summary>
        ''' Makes a shallow copy. The new collection holds the same CRam instances, so a field
        ''' changed through the copy also shows in the original, while adding or removing items in
        ''' either list does not affect the other. Copying an empty collection gives an empty
        ''' collection.
        ''' </summary>
        Public Function Copy() As CRamCollection
            Dim objInfo As New CRamCollection
            Dim i As Integer
            For i = 0 To Count - 1
                objInfo.Add(Me.Item(i))
            Next i
            Copy = objInfo
        End Function

        ''' <summary>
        ''' This overloads Object.Equals rather than overriding it. A call made through an
        ''' Object-typed reference still uses reference equality. It returns False for Nothing or a
        ''' different Count, and otherwise compares position by position, so order matters: [a, b]
        ''' against [b, a] is False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CRamCollection) As Boolean
            If (objInfo Is Nothing) Then
                Return False
            Else
                If objInfo.Count <> Count Then
                    Return False
                Else
                    Dim i As Integer
                    For i = 0 To Count - 1
                        ' Calls Equals on the argument's element, which for CRam is an identity
                        ' test. Two collections built from separate but identical CRam objects
                        ' therefore compare unequal. Two empty collections skip the loop and
                        ' compare equal.
                        If Not objInfo(i).Equals(Me.Item(i)) Then Return False
                    Next i
                End If
                Equals = True
            End If
        End Function
    End Class
End Namespace
Namespace parameter
    ''' <summary>
    ''' A pair of Long bounds. The end field is named EndInfo because End is a reserved word in
    ''' Visual Basic, and ElementName maps it back to the element End.
    ''' </summary>
    Public Class CRange

#Region "Members"
        <XmlElement(ElementName:="Start", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Start As Long
        <XmlElement(ElementName:="End", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public EndInfo As Long
#End Region
    End Class
End Namespace
Namespace parameter
    ''' <summary>
    ''' Uses the same Start and End element names as CRange, so both classes read the same XML
    ''' shape. Its fields are Integer, so it holds a narrower range than CRange's Long fields.
    ''' </summary>
    Public Class CRangeParam
#Region "Members"
        <XmlElement(ElementName:="Start", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public StartIndex As Integer
        <XmlElement(ElementName:="End", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public EndIndex As Integer
#End Region
    End Class
End Namespace
Namespace parameter
    ''' <summary>
    ''' A port setting made of an Enable flag, a port number and a list of port entries. The list is
    ''' created in its declaration, so it starts empty rather than Nothing.
    ''' </summary>
    Public Class CRawPort
#Region "Members"
        <XmlElement(ElementName:="Enable", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Enable As Boolean
        <XmlElement(ElementName:="PortNo", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public PortNo As Integer
        ''' <summary>
        ''' Without an ElementName, the wrapper element takes the field name PortInfoList. Each item
        ''' inside it is written as a PortInfo element of type CPortInfo.
        ''' </summary>
        <XmlArrayAttribute(FORM:=Schema.XmlSchemaForm.Unqualified), _
        XmlArrayItemAttribute(ElementName:="PortInfo", Type:=GetType(CPortInfo), Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public PortInfoList As New CPortInfoCollection
#End Region
    End Class
End Namespace
Namespace parameter
    ''' <summary>
    ''' An Enable flag paired with PanelLockTimeOut. The code does not give a unit for the timeout.
    ''' </summary>
    Public Class CRealTwainDefault
#Region "Members"
        <XmlElement(ElementName:="Enable", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Enable As Boolean
        <XmlElement(ElementName:="PanelLockTimeOut", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public PanelLockTimeOut As Integer
#End Region
    End Class
End Namespace
Namespace parameter
    ''' <summary>
    ''' Eleven independent Boolean flags, each written as its own element. Each starts as False, and
    ''' nothing in this class ties one flag to another.
    ''' </summary>
    Public Class CReportItem
#Region "Members"
        <XmlElement(ElementName:="NoPaper", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public NoPaper As Boolean
        <XmlElement(ElementName:="Jam", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Jam As Boolean
        <XmlElement(ElementName:="Maintenance", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Maintenance As Boolean
        <XmlElement(ElementName:="NoStaple", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public NoStaple As Boolean
        <XmlElement(ElementName:="NoToner", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public NoToner As Boolean
        <XmlElement(ElementName:="OperatorCall", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public OperatorCall As Boolean
        <XmlElement(ElementName:="OutputFull", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public OutputFull As Boolean
        <XmlElement(ElementName:="ServiceCall", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public ServiceCall As Boolean
        <XmlElement(ElementName:="JobDone", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public JobDone As Boolean
        <XmlElement(ElementName:="JobError", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public JobError As Boolean
        <XmlElement(ElementName:="PunchDustFull", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public PunchDustFull As Boolean
#End Region
    End Class
End Namespace
Namespace parameter
    ''' <summary>
    ''' The same collection pattern as CRamCollection, but the items are strings. This changes how
    ''' matching works: String overrides Equals, so IndexOf, Contains, Remove and Equals compare
    ''' text rather than instances.
    ''' </summary>
    Public Class CReportPrintCollection
        Inherits System.Collections.CollectionBase

#Region "Methods"
        Default Public Property Item(ByVal index As Integer) As String
            Get
                ' CStr converts the stored object back to a String for the typed getter.
                Return CStr(List(index))
            End Get
            Set(ByVal Value As String)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As String) As Integer
            Add = List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As String) As Integer
            ' Two separate String instances with the same text match. For example, if "A" is
            ' stored at position 0, IndexOf("A") returns 0 even for a different instance, while
            ' "a" gives -1 because the comparison is case-sensitive.
            IndexOf = List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As String)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As String)
            ' Removes the first entry with equal text. As in the other collections, text that is
            ' not present raises ArgumentException.
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As String) As Boolean
            Contains = List.Contains(value)
        End Function

        ''' <summary>
        ''' Shares the same string references as the source. Strings cannot be changed, so later
        ''' edits to either collection never show in the other.
        ''' </summary>
        Public Function Copy() As CReportPrintCollection
            Dim objInfo As New CReportPrintCollection
            Dim i As Integer
            For i = 0 To Count - 1
                objInfo.Add(Me.Item(i))
            Next i
            Copy = objInfo
        End Function

        ''' <summary>
        ''' Checks for Nothing, then Count, then compares each position in order with String.Equals,
        ''' which is ordinal and case-sensitive. For example, ["x", "y"] equals ["x", "y"] but not
        ''' ["y", "x"] or ["X", "y"].
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CReportPrintCollection) As Boolean
            If (objInfo Is Nothing) Then
                Return False
            Else
                If objInfo.Count <> Count Then
                    Return False
                Else
                    Dim i As Integer
                    For i = 0 To Count - 1
                        If Not objInfo(i).Equals(Me.Item(i)) Then Return False
                    Next i
                End If
                Equals = True
            End If
        End Function
#End Region
    End Class
End Namespace
Namespace parameter
    ''' <summary>
    ''' Two Long fields written as the elements X and Y.
    ''' </summary>
    Public Class CResolution
#Region "Members"
        <XmlElement(ElementName:="X", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public X As Long
        <XmlElement(ElementName:="Y", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Y As Long
#End Region
    End Class
End Namespace
Namespace parameter
    ''' <summary>
    ''' These element attributes set no ElementName, so each element is named exactly after its
    ''' field, for example Resol200_100. Renaming a field changes the XML it reads and writes.
    ''' </summary>
    Public Class CResolutionCapability
#Region "Members"
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Resol200_100 As Boolean
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Resol200_200 As Boolean
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Resol300_300 As Boolean
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Resol400_400 As Boolean
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Resol600_600 As Boolean
#End Region
    End Class
End Namespace
Namespace parameter
    ''' <summary>
    ''' Four string fields. A field left as Nothing is left out of the serialized XML instead of
    ''' being written as an empty element.
    ''' </summary>
    Public Class CResult
#Region "Members"
        <XmlElement(ElementName:="ResultInfo", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public ResultInfo As String
        <XmlElement(ElementName:="FaultRequest", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public FaultRequest As String
        <XmlElement(ElementName:="ErrorDetails", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public ErrorDetails As String
        <XmlElement(ElementName:="ErrorDescription", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public ErrorDescription As String
#End Region
    End Class
End Namespace
Namespace parameter
    ''' <summary>
    ''' Groups four untyped ArrayList fields with three nested default objects. Because ArrayList
    ''' carries no element type, the item attributes on each list tell the serializer which types it
    ''' may hold and what each type is called.
    ''' </summary>
    Public Class CScan
#Region "Members"
        ''' <summary>
        ''' Two item attributes are keyed by type: CContentInfo items are written as ContentInfo and
        ''' Integer items as ArraySize. An item of any other type cannot be serialized, because the
        ''' serializer only knows the listed types.
        ''' </summary>
        <XmlArrayItemAttribute(ElementName:="ContentInfo", Type:=GetType(CContentInfo), Form:=Schema.XmlSchemaForm.Unqualified), _
        XmlArrayAttribute(Form:=Schema.XmlSchemaForm.Unqualified, ElementName:="ContentInfoList"), _
        XmlArrayItemAttribute(ElementName:="ArraySize", Type:=GetType(Integer), Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public ContentInfoList As New ArrayList
        <XmlArrayItemAttribute(ElementName:="SubjectInfo", Type:=GetType(CSubjectInfo), Form:=Schema.XmlSchemaForm.Unqualified), _
        XmlArrayAttribute(Form:=Schema.XmlSchemaForm.Unqualified, ElementName:="SubjectInfoList"), _
        XmlArrayItemAttribute(ElementName:="ArraySize", Type:=GetType(Integer), Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public SubjectInfoList As New ArrayList
        <XmlArrayItemAttribute(ElementName:="PrefixInfo", Type:=GetType(CPrefixInfo), Form:=Schema.XmlSchemaForm.Unqualified), _
        XmlArrayAttribute(Form:=Schema.XmlSchemaForm.Unqualified, ElementName:="PrefixInfoList"), _
        XmlArrayItemAttribute(ElementName:="ArraySize", Type:=GetType(Integer), Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public PrefixInfoList As New ArrayList
        ''' <summary>
        ''' The item attributes are listed in a different order than on the other lists. Matching is
        ''' done by type, so the XML mapping is the same: CSuffixInfo becomes SuffixInfo and Integer
        ''' becomes ArraySize.
        ''' </summary>
        <XmlArrayAttribute(Form:=Schema.XmlSchemaForm.Unqualified, ElementName:="SuffixInfoList"), _
        XmlArrayItemAttribute(ElementName:="ArraySize", Type:=GetType(Integer), Form:=Schema.XmlSchemaForm.Unqualified), _
        XmlArrayItemAttribute(ElementName:="SuffixInfo", Type:=GetType(CSuffixInfo), Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public SuffixInfoList As New ArrayList
        ''' <summary>
        ''' Function is a reserved word in Visual Basic, so the field is named FunctionInfo and
        ''' ElementName keeps the element name Function.
        ''' </summary>
        <XmlElement(ElementName:="Function", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public FunctionInfo As New CPermanentFunction
        <XmlElement(ElementName:="ScanDefault", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public ScanDefault As New CScanDefault
        <XmlElement(ElementName:="FaxDefault", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public FaxDefault As New CFaxDefault
#End Region
    End Class
End Namespace
Namespace parameter
    ''' <summary>
    ''' Four Long counters whose element names match their field names. Long allows counts beyond
    ''' Integer range.
    ''' </summary>
    Public Class CScanCounterInfo
#Region "Members"
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public ScanCounter As Long
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public LargeSizeScanCounter As Long
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public PrintCounter As Long
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public LargeSizePrintCounter As Long
#End Region
    End Class
End Namespace
Namespace parameter
    ''' <summary>
    ''' Holds only the SendDetailMode default, which is created up front so that it is not Nothing
    ''' on a new instance.
    ''' </summary>
    Public Class CScanDefault
#Region "Members"
        <XmlElement(ElementName:="SendDetailMode", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public SendDetailMode As New CSendDetailModeDefault
#End Region
    End Class
End Namespace
Namespace parameter
    ''' <summary>
    ''' A single Enable flag.
    ''' </summary>
    Public Class CScanFunction
#Region "Members"
        <XmlElement(ElementName:="Enable", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Enable As Boolean
#End Region
    End Class
End Namespace
Namespace parameter
    ''' <summary>
    ''' The wrapper element takes the field name StatusList, and each entry is written as a Status
    ''' element of type CStatus.
    ''' </summary>
    Public Class CScanner
#Region "Members"
        <XmlArrayItemAttribute(ElementName:="Status", Type:=GetType(CStatus), Form:=Schema.XmlSchemaForm.Unqualified), _
        XmlArrayAttribute(Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public StatusList As New CStatusCollection
#End Region
    End Class
End Namespace
Namespace parameter
    ''' <summary>
    ''' Pairs two nested objects, Odh and Sensor. Both are created in their declarations, so neither
    ''' is Nothing on a new instance.
    ''' </summary>
    Public Class CScannerDetail
#Region "Members"
        <XmlElement(ElementName:="Odh", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Odh As New COdh
        <XmlElement(ElementName:="Sensor", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Sensor As New CSensor
#End Region
    End Class
End Namespace
Namespace parameter
    ''' <summary>
    ''' A single Enable flag.
    ''' </summary>
    Public Class CScanToBoxSetting
#Region "Members"
        <XmlElement(ElementName:="Enable", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Enable As Boolean
#End Region
    End Class

End Namespace
Namespace parameter
    ''' <summary>
    ''' A single PageDivisionOn flag.
    ''' </summary>
    Public Class CScanToEmailSetting
#Region "Members"
        <XmlElement(ElementName:="PageDivisionOn", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public PageDivisionOn As Boolean
#End Region
    End Class
End Namespace
Namespace parameter
    ''' <summary>
    ''' Combines a From string, an Integer ResponseCheckPeriod and nine Boolean flags, each written
    ''' as its own element. The code does not define a unit for the period.
    ''' </summary>
    Public Class CSend
#Region "Members"
        <XmlElement(ElementName:="From", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public From As String
        <XmlElement(ElementName:="MdnRequest", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public MdnRequest As Boolean
        <XmlElement(ElementName:="DsnRequest", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public DsnRequest As Boolean
        <XmlElement(ElementName:="MdnResponse", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public MdnResponse As Boolean
        <XmlElement(ElementName:="ResponseCheckPeriod", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public ResponseCheckPeriod As Integer
        <XmlElement(ElementName:="MdnMessagePrint", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public MdnMessagePrint As Boolean
        <XmlElement(ElementName:="DsnMessagePrint", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public DsnMessagePrint As Boolean
        <XmlElement(ElementName:="MailBodyPrint", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public MailBodyPrint As Boolean
        <XmlElement(ElementName:="ErrorMailPrint", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public ErrorMailPrint As Boolean
        <XmlElement(ElementName:="SendErrorReportPrint", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public SendErrorReportPrint As Boolean
        <XmlElement(ElementName:="ReceiveErrorReportPrint", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public ReceiveErrorReportPrint As Boolean
#End Region
    End Class
End Namespace
Namespace parameter
    ''' <summary>
    ''' The elements take their field names, Ifax and Fax. Both nested objects are created here, so
    ''' a new instance already has both.
    ''' </summary>
    Public Class CSendBasicMode
#Region "Members"


        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Ifax As New CIfax
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Fax As New CFaxMode
#End Region
    End Class
End Namespace
Namespace parameter
    ''' <summary>
    ''' An Entry flag plus three nested groups, Common, Email and Fax, whose element names match
    ''' their field names and which are created up front.
    ''' </summary>
    Public Class CSendDetailMode
#Region "Members"
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Entry As Boolean
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Common As New CCommonSendMode
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Email As New CEmailInfo
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Fax As New CFaxSendMode

#End Region
    End Class
End Namespace
Namespace parameter
    ''' <summary>
    ''' Holds only the Email detail object, created so that it is not Nothing on a new instance.
    ''' </summary>
    Public Class CSendDetailModeDefault
#Region "Members"
        <XmlElement(ElementName:="Email", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Email As New CEmailDetail
#End Region
    End Class
End Namespace
Namespace parameter
    ''' <summary>
    ''' A ColorSpace string plus a nested Resolution object. A ColorSpace left as Nothing is left
    ''' out of the XML.
    ''' </summary>
    Public Class CSensor
#Region "Members"
        <XmlElement(ElementName:="ColorSpace", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public ColorSpace As String

        <XmlElement(ElementName:="Resolution", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Resolution As New CSensorResolution
#End Region
    End Class
End Namespace
Namespace parameter
    ''' <summary>
    ''' Max and Min are separate CSimpleSize instances, so setting a value on one does not change
    ''' the other. The code does not enforce that Max is at least Min.
    ''' </summary>
    Public Class CSensorResolution
#Region "Members"
        <XmlElement(ElementName:="Max", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Max As New CSimpleSize
        <XmlElement(ElementName:="Min", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Min As New CSimpleSize
#End Region
    End Class
End Namespace
Namespace parameter
    ''' <summary>
    ''' A server entry with an Index, a Priority and an IpAddress string. The code does not tie
    ''' Index to the entry's position in CServerCollection.
    ''' </summary>
    Public Class CServer
#Region "Members"
        <XmlElement(ElementName:="Index", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Index As Integer
        <XmlElement(ElementName:="Priority", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Priority As Integer
        <XmlElement(ElementName:="IpAddress", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public IpAddress As String
#End Region
    End Class
End Namespace
Namespace parameter
    ''' <summary>
    ''' The same typed pattern as CRamCollection. CServer does not override Equals, so IndexOf,
    ''' Contains, Remove and Equals match only identical instances.
    ''' </summary>
    Public Class CServerCollection
        Inherits System.Collections.CollectionBase

#Region "Methods"
        ''' <summary>
        ''' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException. Setting Nothing is
        ''' rejected by CollectionBase.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CServer
            Get
                Return CType(List(index), CServer)
            End Get
            Set(ByVal Value As CServer)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the new item's position, which equals the previous Count.
        ''' </summary>
        Public Function Add(ByVal value As CServer) As Integer
            Add = List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CServer) As Integer
            IndexOf = List.IndexOf(value)
        End Function

        ''' <summary>
        ''' The index may range from 0 to Count, and passing Count appends.
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CServer)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CServer)
            ' Removes the first identical instance. An instance that is not in the list raises
            ' ArgumentException.
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CServer) As Boolean
            Contains = List.Contains(value)
        End Function

        ''' <summary>
        ''' A shallow copy: both collections share the same CServer objects, so a changed Priority
        ''' shows in both.
        ''' </summary>
        Public Function Copy() As CServerCollection
            Dim objInfo As New CServerCollection
            Dim i As Integer
            For i = 0 To Count - 1
                objInfo.Add(Me.Item(i))
            Next i
            Copy = objInfo
        End Function

        ''' <summary>
        ''' True only when both collections have the same count and hold the same CServer instances
        ''' in the same order. Nothing gives False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CServerCollection) As Boolean
            If (objInfo Is Nothing) Then
                Return False
            Else
                If objInfo.Count <> Count Then
                    Return False
                Else
                    Dim i As Integer
                    For i = 0 To Count - 1
                        If Not objInfo(i).Equals(Me.Item(i)) Then Return False
                    Next i
                End If
                Equals = True
            End If
        End Function
#End Region
    End Class
End Namespace
Namespace parameter
    ''' <summary>
    ''' An Enable flag with an Integer LimitSize. The code does not give a unit for the size.
    ''' </summary>
    Public Class CServerLimit
#Region "Members"
        <XmlElement(ElementName:="Enable", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Enable As Boolean
        <XmlElement(ElementName:="LimitSize", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public LimitSize As Integer
#End Region
    End Class
End Namespace
Namespace parameter
    ''' <summary>
    ''' Five string fields named as their elements, plus a FunctionLimit object created up front.
    ''' Any string left as Nothing is not written.
    ''' </summary>
    Public Class CServerSetting
#Region "Members"
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public ServerType As String
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public ActiveDirectoryDomain As String
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public NtlmDomain As String
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public NdsTree As String
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public NdsContext As String
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public FunctionLimit As New CDefaultFunctionLimit
#End Region
    End Class
End Namespace
Namespace parameter
    ''' <summary>
    ''' The top of a chain: Info holds a CServiceInfo, which in turn holds the ReportPrint string
    ''' list.
    ''' </summary>
    Public Class CService
#Region "Members"
        <XmlElement(ElementName:="Info", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Info As New CServiceInfo
#End Region
    End Class

End Namespace
Namespace parameter
    Public Class CServiceInfo
#Region "Members"
        ''' <summary>
        ''' Each string in the list is written as a ReportPrint element inside a ReportPrintList
        ''' wrapper, which is named after the field.
        ''' </summary>
        <XmlArrayItemAttribute(ElementName:="ReportPrint", Type:=GetType(String), Form:=Schema.XmlSchemaForm.Unqualified), _
        XmlArrayAttribute(Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public ReportPrintList As New CReportPrintCollection

#End Region
    End Class
End Namespace
Namespace parameter
    ''' <summary>
    ''' A single Boolean Status element.
    ''' </summary>
    Public Class CServiceModeStatus
#Region "Members"
        <XmlElement(ElementName:="Status", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Status As Boolean
#End Region
    End Class
End Namespace
Namespace parameter
    ''' <summary>
    ''' Two Long fields, X and Y. CSensorResolution and CSimplex both reuse this class, and each
    ''' field there gets its own instance.
    ''' </summary>
    Public Class CSimpleSize
#Region "Members"
        <XmlElement(ElementName:="X", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public X As Long
        <XmlElement(ElementName:="Y", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Y As Long
#End Region
    End Class
End Namespace
Namespace parameter
    ''' <summary>
    ''' MaxSpeed plus separate MaxSize and MinSize objects. Changing one size object does not affect
    ''' the other.
    ''' </summary>
    Public Class CSimplex
#Region "Members"
        <XmlElement(ElementName:="MaxSpeed", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public MaxSpeed As Integer
        <XmlElement(ElementName:="MaxSize", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public MaxSize As New CSimpleSize
        <XmlElement(ElementName:="MinSize", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public MinSize As New CSimpleSize
#End Region
    End Class
End Namespace
Namespace parameter
    ''' <summary>
    ''' A single Boolean Status element.
    ''' </summary>
    Public Class CSingleFeedStatus
#Region "Members"
        <XmlElement(ElementName:="Status", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Status As Boolean
#End Region
    End Class
End Namespace
Namespace parameter
    ''' <summary>
    ''' Name, SizeCode and FeedDirection are strings, and Dimension is a nested object created up
    ''' front so that it is not Nothing.
    ''' </summary>
    Public Class CSize
#Region "Members"
        <XmlElement(ElementName:="Name", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Name As String
        <XmlElement(ElementName:="SizeCode", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public SizeCode As String

        <XmlElement(ElementName:="Dimension", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Dimension As New CDimension

        <XmlElement(ElementName:="FeedDirection", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public FeedDirection As String
#End Region
    End Class
End Namespace
Namespace parameter
    ''' <summary>
    ''' SizeCode and Name are strings. Count is a Long field that holds a number and is separate
    ''' from any collection count.
    ''' </summary>
    Public Class CSizeCount
#Region "Members"
        <XmlElement(ElementName:="SizeCode", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public SizeCode As String

        <XmlElement(ElementName:="Name", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Name As String
        <XmlElement(ElementName:="Count", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Count As Long
#End Region
    End Class
End Namespace
Namespace parameter
    ''' <summary>
    ''' An Enable flag, Integer PortNo, Mtu and Ttl values, and two Boolean flags, Broadcast and
    ''' Multicast. The code does not check their ranges.
    ''' </summary>
    Public Class CSlp
#Region "Members"
        <XmlElement(ElementName:="Enable", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Enable As Boolean
        <XmlElement(ElementName:="PortNo", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public PortNo As Integer
        <XmlElement(ElementName:="Mtu", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Mtu As Integer
        <XmlElement(ElementName:="Ttl", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Ttl As Integer
        <XmlElement(ElementName:="Broadcast", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Broadcast As Boolean
        <XmlElement(ElementName:="Multicast", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Multicast As Boolean
#End Region
    End Class
End Namespace
Namespace parameter
    ''' <summary>
    ''' Four string elements named after their fields. Any field left as Nothing is left out of the
    ''' serialized XML.
    ''' </summary>
    Public Class CSmb
#Region "Members"
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Address As String
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Folder As String
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public User As String
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Password As String
#End Region
    End Class
End Namespace
Namespace parameter
    ''' <summary>
    ''' An Index and Name pair. The Index value is not tied to the item's position in
    ''' CSmbPrinterCollection.
    ''' </summary>
    Public Class CSmbPrinter
#Region "Members"
        <XmlElement(ElementName:="Index", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Index As Integer
        <XmlElement(ElementName:="Name", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Name As String
#End Region
    End Class
End Namespace
Namespace parameter
    ''' <summary>
    ''' The same typed pattern as CRamCollection. CSmbPrinter does not override Equals, so matching
    ''' and equality work on instance identity.
    ''' </summary>
    Public Class CSmbPrinterCollection
        Inherits System.Collections.CollectionBase

#Region "Methods"
        Default Public Property Item(ByVal index As Integer) As CSmbPrinter
            Get
                ' The getter casts back to CSmbPrinter. An index outside 0 to Count - 1 throws
                ' ArgumentOutOfRangeException.
                Return CType(List(index), CSmbPrinter)
            End Get
            Set(ByVal Value As CSmbPrinter)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the position of the appended item. Nothing is rejected by CollectionBase
        ''' validation.
        ''' </summary>
        Public Function Add(ByVal value As CSmbPrinter) As Integer
            Add = List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CSmbPrinter) As Integer
            IndexOf = List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CSmbPrinter)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CSmbPrinter)
            ' A printer instance that is not in the list raises ArgumentException rather than
            ' being ignored.
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CSmbPrinter) As Boolean
            Contains = List.Contains(value)
        End Function

        ''' <summary>
        ''' Shares the same CSmbPrinter objects with the source, so a Name changed through one
        ''' collection shows in the other.
        ''' </summary>
        Public Function Copy() As CSmbPrinterCollection
            Dim objInfo As New CSmbPrinterCollection
            Dim i As Integer
            For i = 0 To Count - 1
                objInfo.Add(Me.Item(i))
            Next i
            Copy = objInfo
        End Function

        ''' <summary>
        ''' Compares counts first, then each position by instance identity, so a reordered or
        ''' rebuilt list compares unequal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSmbPrinterCollection) As Boolean
            If (objInfo Is Nothing) Then
                Return False
            Else
                If objInfo.Count <> Count Then
                    Return False
                Else
                    Dim i As Integer
                    For i = 0 To Count - 1
                        If Not objInfo(i).Equals(Me.Item(i)) Then Return False
                    Next i
                End If
                Equals = True
            End If
        End Function
#End Region
    End Class
End Namespace
