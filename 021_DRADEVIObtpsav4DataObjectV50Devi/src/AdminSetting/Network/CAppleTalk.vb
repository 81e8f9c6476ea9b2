' Holds AppleTalk network settings as an XML-serializable record: an Enable flag kept as text, a
' printer name and a nested Parameter.CZone. IsEnable gives a Boolean view over the same Enable
' text. Copy and Equals walk the fields in the same order and hand the zone to its own Copy and
' Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    '/// <summary>
    '/// <para>AppleTalk クラス定義</para>
    '/// <para>テーブルオブジェクト</para>
    '/// <para>作成日 2006/07/20</para>
    '/// </summary>
    <XmlType("AppleTalk")> _
    Public Class CAppleTalk

#Region "Constructors"

        '/// <summary>
        '/// コンストラクタ
        '/// </summary>
        Public Sub New()
            ' The text "False" lets IsEnable convert Enable with CBool straight after
            ' construction; an empty string would not parse as a Boolean.
            myEnable = "False"
            myPrinterName = ""
            myZone = New Parameter.CZone
        End Sub

#End Region

#Region "properties"

        '/// <summary>
        '/// プロパティー(Enable)
        '/// </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Private myEnable As String

        '/// <summary>
        '/// プロパティー(PrinterName)
        '/// </summary>
        Public Property PrinterName() As String
            Get
                Return myPrinterName
            End Get
            Set(ByVal Value As String)
                myPrinterName = Value
            End Set
        End Property
        Private myPrinterName As String

        '/// <summary>
        '/// プロパティー(Zone)
        '/// </summary>
        Public Property Zone() As Parameter.CZone
            Get
                Return myZone
            End Get
            Set(ByVal Value As Parameter.CZone)
                myZone = Value
            End Set
        End Property
        Private myZone As Parameter.CZone

#End Region

#Region "public function"

        ''' <summary>
        ''' Marked XmlIgnore, so only the Enable text is written to XML. The getter calls CBool on
        ''' that text, so "True" gives True and "False" gives False, and the setter stores "True" or
        ''' "False" back through CStr.
        ''' </summary>
        <XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property

        Public Overloads Function Copy() As CAppleTalk
            Dim myCopyInstance As CAppleTalk

            myCopyInstance = New CAppleTalk()
            With myCopyInstance
                ' テーブルから取得した順に設定してください
                .Enable = Enable
                .PrinterName = PrinterName
                .Zone = Zone.Copy
            End With
            Return myCopyInstance
        End Function


        ''' <summary>
        ''' Compares field by field with ordinal, case-sensitive String.Equals and stops at the
        ''' first mismatch. objInfo and this instance's string fields must not be Nothing, since
        ''' Equals is called on them.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAppleTalk) As Boolean

            With objInfo
                ' テーブルから取得した順に設定してください

                If Enable.Equals(.Enable) = False Then Return False
                If PrinterName.Equals(.PrinterName) = False Then Return False
                If Zone.Equals(.Zone) = False Then Return False

                Return True
            End With
        End Function

#End Region

    End Class
End Namespace
