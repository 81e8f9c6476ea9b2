' Bundles common print settings, finishing settings and text-print settings as three nested
' objects. The constructor creates all three, and Copy duplicates each through its own Copy.
' Equals returns True only when all three nested Equals calls do, checked in that order.
' SetDefault touches only the text-print part.
Option Explicit On
Option Strict On

Namespace Address.Parameter
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CPrintConfiguration

        ''' <summary>
        ''' PrintCommon
        ''' </summary>
        Private myPrintCommon As CPrintCommon
        Public Property PrintCommon() As CPrintCommon
            Get
                Return myPrintCommon
            End Get
            Set(ByVal Value As CPrintCommon)
                myPrintCommon = Value
            End Set
        End Property

        ''' <summary>
        ''' Finishing
        ''' </summary>
        Private myFinishing As CFinishing
        Public Property Finishing() As CFinishing
            Get
                Return myFinishing
            End Get
            Set(ByVal Value As CFinishing)
                myFinishing = Value
            End Set
        End Property

        ''' <summary>
        ''' TextPrintInfo
        ''' </summary>
        Private myTextPrintInfo As CTextPrintInfo
        Public Property TextPrintInfo() As CTextPrintInfo
            Get
                Return myTextPrintInfo
            End Get
            Set(ByVal Value As CTextPrintInfo)
                myTextPrintInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ　初期化
        ''' </summary>
        Public Sub New()
            ' Copy and Equals call into all three objects without checks, which is why each is
            ' created here. XmlSerializer runs this constructor first, so a section absent from
            ' the XML keeps a fresh default object.
            myPrintCommon = New CPrintCommon
            myFinishing = New CFinishing
            myTextPrintInfo = New CTextPrintInfo
        End Sub
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>オブジェクト</returns>
        ''' <remarks>
        ''' </remarks>
        Public Function Copy() As CPrintConfiguration
            Dim obj As New CPrintConfiguration
            With obj
                .PrintCommon = PrintCommon.Copy
                .Finishing = Finishing.Copy
                .TextPrintInfo = TextPrintInfo.Copy
            End With
            Copy = obj
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <returns>一致ならTrue</returns>
        ''' <remarks>
        ''' </remarks>
        Public Overloads Function Equals(ByVal objInfo As CPrintConfiguration) As Boolean
            With objInfo
                ' A Nothing argument or nested object raises NullReferenceException at the first
                ' comparison that reaches it.
                If Not PrintCommon.Equals(.PrintCommon) Then
                    Return False
                End If
                If Not Finishing.Equals(.Finishing) Then
                    Return False
                End If
                If Not TextPrintInfo.Equals(.TextPrintInfo) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' 初期化
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Sub SetDefault()
            ' Only TextPrintInfo is reset; PrintCommon and Finishing keep their current values. To
            ' reset all three, create a new CPrintConfiguration.
            myTextPrintInfo.SetDefault()
        End Sub

    End Class
End Namespace
