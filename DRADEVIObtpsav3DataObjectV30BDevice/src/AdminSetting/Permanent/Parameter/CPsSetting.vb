' Holds five print values as strings, serialized to XML under the XmlType namespace. Copy and
' Equals touch every property in declaration order, so these three places must stay in step.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common

Namespace AdminSetting.Permanent.Parameter
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPsSetting

        ''' <summary>
        ''' All five fields start as empty strings. They serialize as empty elements rather than
        ''' being left out, and Equals can call String.Equals on them directly.
        ''' </summary>
        Private myColorPrint As String = ""
        Private myPageOrder As String = ""
        Private myPsErrorPrint As String = ""
        Private myPrintCoverPage As String = ""
        Private myCourierSubstitution As String = ""

        Public Property ColorPrint() As String
            Set(ByVal Value As String)
                myColorPrint = Value
            End Set
            Get
                Return myColorPrint
            End Get
        End Property

        Public Property PageOrder() As String
            Set(ByVal Value As String)
                myPageOrder = Value
            End Set
            Get
                Return myPageOrder
            End Get
        End Property
        Public Property PsErrorPrint() As String
            Set(ByVal Value As String)
                myPsErrorPrint = Value
            End Set
            Get
                Return myPsErrorPrint
            End Get
        End Property

        Public Property PrintCoverPage() As String
            Set(ByVal Value As String)
                myPrintCoverPage = Value
            End Set
            Get
                Return myPrintCoverPage
            End Get
        End Property

        Public Property CourierSubstitution() As String
            Set(ByVal Value As String)
                myCourierSubstitution = Value
            End Set
            Get
                Return myCourierSubstitution
            End Get
        End Property

        ''' <summary>
        ''' Copies every property. A new property must be added both here and in Equals; otherwise
        ''' copies drop it, or instances compare as equal despite a difference.
        ''' </summary>
        Public Function Copy() As CPsSetting
            Dim objInfoCopy As New CPsSetting
            With objInfoCopy

                .ColorPrint = ColorPrint
                .PageOrder = PageOrder
                .PsErrorPrint = PsErrorPrint
                .PrintCoverPage = PrintCoverPage
                .CourierSubstitution = CourierSubstitution
            End With

            Return objInfoCopy
        End Function
        ''' <summary>
        ''' Checks in declaration order and stops at the first case-sensitive mismatch. For example,
        ''' ColorPrint "A" against "a" returns False without reading PageOrder. objInfo must not be
        ''' Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPsSetting) As Boolean

            With objInfo

                If Not ColorPrint.Equals(.ColorPrint) Then Return False
                If Not PageOrder.Equals(.PageOrder) Then Return False
                If Not PsErrorPrint.Equals(.PsErrorPrint) Then Return False
                If Not PrintCoverPage.Equals(.PrintCoverPage) Then Return False
                If Not CourierSubstitution.Equals(.CourierSubstitution) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
