' Records which device functions are supported as five strings that XmlSerializer writes. Each
' string is paired with a Boolean property marked XmlIgnore that parses the same backing field
' when read and overwrites it when written. Setting IsSupportScan to True therefore changes Scan
' to "True", and that string is what Copy duplicates and Equals compares. Copy and Equals use the
' string properties alone, so two objects that read the same as Booleans can still compare
' unequal.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' サポート機能
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObject.Device.AdminSetting.DetailInfo")> _
    Public Class CSupportFunction

        ''' <summary>
        ''' The copy value is exposed as CopyInfo because a property named Copy would clash with the
        ''' Copy method. XmlSerializer names the element after the property, so the XML carries
        ''' CopyInfo.
        ''' </summary>
        Private myCopy As String = ""
        Private myPrint As String = ""
        Private myScan As String = ""
        Private myFax As String = ""
        Private myFax2 As String = ""

        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Property CopyInfo() As String
            Get
                Return myCopy
            End Get
            Set(ByVal value As String)
                myCopy = value
            End Set
        End Property

        ''' <summary>
        ''' プリント
        ''' </summary>
        Public Property Print() As String
            Get
                Return myPrint
            End Get
            Set(ByVal value As String)
                myPrint = value
            End Set
        End Property

        ''' <summary>
        ''' スキャン
        ''' </summary>
        Public Property Scan() As String
            Get
                Return myScan
            End Get
            Set(ByVal value As String)
                myScan = value
            End Set
        End Property

        ''' <summary>
        ''' ファクス
        ''' </summary>
        Public Property Fax() As String
            Get
                Return myFax
            End Get
            Set(ByVal value As String)
                myFax = value
            End Set
        End Property

        ''' <summary>
        ''' ファクス２
        ''' </summary>
        Public Property Fax2() As String
            Get
                Return myFax2
            End Get
            Set(ByVal value As String)
                myFax2 = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' 現在のオブジェクトと同じ値を持つオブジェクトを生成します.
        ''' </summary>
        ''' <returns>生成された値を持つオブジェクト</returns>
        Public Function Copy() As CSupportFunction

            Dim objInfo As New CSupportFunction
            With objInfo
                .CopyInfo = Me.CopyInfo
                .Print = Me.Print
                .Scan = Me.Scan
                .Fax = Me.Fax
                .Fax2 = Me.Fax2
            End With

            Return objInfo

        End Function

        ''' <summary>
        ''' 指定されたオブジェクトと値が等しいかどうかを判定します.
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>値が等しい場合、Trueを返します.</returns>
        Public Function Equals(ByVal objInfo As CSupportFunction) As Boolean
            With objInfo
                ' Raw strings are compared here. One object holding "1" and another holding "True"
                ' both report IsSupportCopy as True, yet Equals returns False at this check.
                If Not Me.CopyInfo.Equals(.CopyInfo) Then Return False
                If Not Me.Print.Equals(.Print) Then Return False
                If Not Me.Scan.Equals(.Scan) Then Return False
                If Not Me.Fax.Equals(.Fax) Then Return False
                If Not Me.Fax2.Equals(.Fax2) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' This property is left out of the XML so the flag is written only once, through CopyInfo.
        ''' CBool accepts "True" or "False" in any case, and also numbers: "0" gives False and "2"
        ''' gives True. The default "" reads as False.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsSupportCopy() As Boolean
            Get
                Return myCopy <> "" AndAlso CBool(myCopy)
            End Get
            Set(ByVal value As Boolean)
                myCopy = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Boolean view over Print, converted like IsSupportCopy. Text that is neither a Boolean
        ''' literal nor a number, such as "yes", makes CBool throw InvalidCastException in the
        ''' getter.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsSupportPrint() As Boolean
            Get
                Return myPrint <> "" AndAlso CBool(myPrint)
            End Get
            Set(ByVal value As Boolean)
                ' CStr on a Boolean yields "True" or "False", so after this setter Print holds one
                ' of those two strings, whatever it held before.
                myPrint = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Boolean view over Scan. The AndAlso short-circuit matters because CBool("") would throw
        ''' InvalidCastException on the empty default.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsSupportScan() As Boolean
            Get
                Return myScan <> "" AndAlso CBool(myScan)
            End Get
            Set(ByVal value As Boolean)
                myScan = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Boolean view over Fax. Writing False stores "False" instead of restoring the empty
        ''' default, so Equals against a fresh object then fails.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsSupportFax() As Boolean
            Get
                Return myFax <> "" AndAlso CBool(myFax)
            End Get
            Set(ByVal value As Boolean)
                myFax = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Boolean view over Fax2. Its different name does not affect the XML because the property
        ''' is ignored there.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsSupportFax2nd() As Boolean
            Get
                Return myFax2 <> "" AndAlso CBool(myFax2)
            End Get
            Set(ByVal value As Boolean)
                myFax2 = CStr(value)
            End Set
        End Property

    End Class
End Namespace
