' Holds Windows-network settings: workgroup, host and comment text, nested scan, print and WINS
' objects, and an enable flag. Unlike its siblings, the flag has no string property; it is reached
' only through IsEnable, which is XmlIgnore'd. Copy and Equals handle the flag through that
' Boolean view, and handle the nested objects through their own Copy and Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(Namespace:="DataObject.Device.AdminSetting.Network")> _
    Public Class CWindowsNetwork

#Region " Const Section "
#End Region

#Region " Field Section "
        ''' <summary>
        ''' Empty defaults keep Equals from calling a method on Nothing.
        ''' </summary>
        Private myWorkGroup As String = ""
        Private myHost As String = ""
        Private myComment As String = ""
        ''' <summary>
        ''' Created eagerly so Copy and Equals can call into them on a fresh instance.
        ''' </summary>
        Private myScanFunction As New Parameter.CScanFunction
        Private myPrintFunction As New Parameter.CPrintFunction
        Private myWins As New Parameter.CWins
        ''' <summary>
        ''' Private, with only an XmlIgnore'd accessor, so XmlSerializer never writes it. An
        ''' instance created by deserialization therefore has IsEnable = False.
        ''' </summary>
        Private myEnable As String = CStr(False)
#End Region

#Region " Property Section "
        Public Property WorkGroup() As String
            Get
                Return Me.myWorkGroup
            End Get
            Set(ByVal Value As String)
                Me.myWorkGroup = Value
            End Set
        End Property
        Public Property Host() As String
            Get
                Return Me.myHost
            End Get
            Set(ByVal Value As String)
                Me.myHost = Value
            End Set
        End Property
        Public Property Comment() As String
            Get
                Return Me.myComment
            End Get
            Set(ByVal Value As String)
                Me.myComment = Value
            End Set
        End Property
        Public Property ScanFunction() As Parameter.CScanFunction
            Get
                Return Me.myScanFunction
            End Get
            Set(ByVal Value As Parameter.CScanFunction)
                Me.myScanFunction = Value
            End Set
        End Property
        Public Property PrintFunction() As Parameter.CPrintFunction
            Get
                Return Me.myPrintFunction
            End Get
            Set(ByVal Value As Parameter.CPrintFunction)
                Me.myPrintFunction = Value
            End Set
        End Property
        Public Property Wins() As Parameter.CWins
            Get
                Return Me.myWins
            End Get
            Set(ByVal Value As Parameter.CWins)
                Me.myWins = Value
            End Set
        End Property
#End Region

#Region " Constructor Section "
        Public Sub New()

        End Sub
#End Region

#Region " Method Section "
        ''' <summary>
        ''' The flag passes through IsEnable, which round-trips the text through CBool and CStr.
        ''' Since only that setter and the default ever write the field, the text comes out
        ''' unchanged.
        ''' </summary>
        Public Function Copy() As CWindowsNetwork
            Dim objNew As New CWindowsNetwork
            With objNew
                .WorkGroup = Me.WorkGroup
                .Host = Me.Host
                .Comment = Me.Comment
                .ScanFunction = Me.ScanFunction.Copy()
                .PrintFunction = Me.PrintFunction.Copy()
                .Wins = Me.Wins.Copy()
                .IsEnable = Me.IsEnable
            End With
            Return objNew
        End Function
        ''' <summary>
        ''' Text fields compare ordinal and case-sensitive, while the flag compares as a Boolean,
        ''' last. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWindowsNetwork) As Boolean
            With objInfo
                If Not Me.WorkGroup.Equals(.WorkGroup) Then
                    Return False
                ElseIf Not Me.Host.Equals(.Host) Then
                    Return False
                ElseIf Not Me.Comment.Equals(.Comment) Then
                    Return False
                ElseIf Not Me.ScanFunction.Equals(.ScanFunction) Then
                    Return False
                ElseIf Not Me.PrintFunction.Equals(.PrintFunction) Then
                    Return False
                ElseIf Not Me.Wins.Equals(.Wins) Then
                    Return False
                ElseIf Me.IsEnable <> .IsEnable Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

#Region " IsXxx Property Section "
        ''' <summary>
        ''' The only way to read or change myEnable; the setter always stores "True" or "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Overloads Property IsEnable() As Boolean
            Get
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnable = CStr(Value)
            End Set
        End Property
#End Region

    End Class
End Namespace
