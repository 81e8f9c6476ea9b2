' Holds four output-tray priority values as strings, for copy, print, fax and list printing. All
' of them default to empty. Copy duplicates them, and Equals compares them literally in
' declaration order, stopping at the first difference.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common


Namespace AdminSetting.Permanent.Parameter

    <Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> _
   Public Class COutputTrayPriority

#Region " Enum "

#End Region

        ' Private variable declaration
        Private myCopy As String
        Private myPrint As String
        Private myFax As String
        Private myPrintList As String

#Region "Public Property"

        ''' <summary>
        ''' This property is named CopyInfo even though its field is myCopy, which keeps it distinct
        ''' from the class's Copy function. XmlSerializer names the XML element after the property,
        ''' so the element is CopyInfo.
        ''' </summary>
        Public Property CopyInfo() As String
            Get
                Return myCopy
            End Get
            Set(ByVal value As String)
                myCopy = value
            End Set
        End Property

        '--------------------------------------------------------------------------------------------------------------------------------------
        '//--------------------------------------
        '// Property to access Print
        '//--------------------------------------
        '--------------------------------------------------------------------------------------------------------------------------------------

        Public Property Print() As String
            Get
                Return myPrint
            End Get
            Set(ByVal value As String)
                myPrint = value
            End Set
        End Property

        ''' <summary>
        ''' Fax follows the same pattern as the other priority values: free text with no validation,
        ''' serialized under the property name.
        ''' </summary>
        Public Property Fax() As String
            Get
                Return myFax
            End Get
            Set(ByVal value As String)
                myFax = value
            End Set
        End Property

        '--------------------------------------------------------------------------------------------------------------------------------------
        '//--------------------------------------
        '// Property to access PrintList
        '//--------------------------------------
        '--------------------------------------------------------------------------------------------------------------------------------------

        Public Property PrintList() As String
            Get
                Return myPrintList
            End Get
            Set(ByVal value As String)
                myPrintList = value
            End Set
        End Property


        '--------------------------------------------------------------------------------------------------------------------------------------
        ' Constructor
        '--------------------------------------------------------------------------------------------------------------------------------------
        Public Sub New()

            ' Default property values
            myCopy = ""
            myPrint = ""
            myFax = ""
            ' Every field starts as an empty string rather than Nothing. This matters because
            ' Equals calls String.Equals on each of this instance's own fields.
            myPrintList = ""

        End Sub
#End Region

#Region "Public Method"

        ''' <summary>
        '''  Copy object value to new object
        ''' </summary>
        ''' <returns>Copied OutputTrayPriority object</returns>
        Public Function Copy() As COutputTrayPriority

            ' A field-by-field copy of immutable strings gives a fully independent object.
            Dim objResult As New COutputTrayPriority()
            With objResult
                .CopyInfo = CopyInfo
                .Print = Print
                .Fax = Fax
                .PrintList = PrintList
            End With
            Return objResult

        End Function


        ''' <summary>
        '''  Compare value with other object
        ''' </summary>
        ''' <param name="objInfo">Object for comparing</param>
        ''' <returns>Result of comparing [True/False]</returns>
        Public Function Equals(ByVal objInfo As COutputTrayPriority) As Boolean

            With objInfo
                ' The order is CopyInfo, Print, Fax, then PrintList. For example, two objects that
                ' differ only in PrintList pass three checks and fail on the fourth.
                If CopyInfo.Equals(.CopyInfo) = False Then Return False
                If Print.Equals(.Print) = False Then Return False
                If Fax.Equals(.Fax) = False Then Return False
                If PrintList.Equals(.PrintList) = False Then Return False
                ' This line is reached only when all four strings match exactly, including their
                ' case.
                Return True
            End With

        End Function
#End Region
    End Class
End Namespace
