' Keeps an enable flag and a printer name as text plus a nested CZone, for XmlSerializer under the
' type name AppleTalk. IsEnable, left out of the XML, converts the flag between Boolean and the
' text "True"/"False" with Visual Basic's implicit conversion. Copy copies the strings and takes
' the zone from CZone.Copy; Equals compares the three serialized members in order, returning False
' at the first difference.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(TypeName:="AppleTalk")> _
    Public Class CAppleTalk

#Region "変数"
        Private myEnable As String
        Private myPrinterName As String
        ''' <summary>
        ''' Created in the constructor; Copy and Equals call into it, so it must not be Nothing.
        ''' </summary>
        Private myZone As Parameter.CZone
#End Region

#Region "プロパティ"
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property
        Public Property PrinterName() As String
            Get
                Return Me.myPrinterName
            End Get
            Set(ByVal value As String)
                Me.myPrinterName = value
            End Set
        End Property
        Public Property Zone() As Parameter.CZone
            Get
                Return Me.myZone
            End Get
            Set(ByVal value As Parameter.CZone)
                Me.myZone = value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        Public Sub New()
            ' "False" is text the IsEnable getter can convert.
            Me.myEnable = "False"
            Me.myPrinterName = ""
            Me.myZone = New Parameter.CZone()

        End Sub
#End Region

#Region "コピー"
        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As CAppleTalk
            Dim obj As New CAppleTalk
            With obj
                .Enable = Me.Enable
                .PrinterName = Me.PrinterName
                .Zone = Me.Zone.Copy()
            End With
            Return obj
        End Function
#End Region

#Region "比較"
        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAppleTalk) As Boolean
            ' Ordinal, case-sensitive string matches; objInfo must not be Nothing.
            With objInfo
                'Enable
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                'PrinterName
                If Not Me.PrinterName.Equals(.PrinterName) Then
                    Return False
                End If
                'Zone
                If Not Me.Zone.Equals(.Zone) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region


#Region "追加プロパティ"
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' "True"/"False" in any case or numeric text convert; other text, "" included,
                ' raises InvalidCastException, and the setter writes "True" or "False" back.
                Return Me.myEnable
            End Get
            Set(ByVal value As Boolean)
                Me.myEnable = value
            End Set
        End Property
#End Region

    End Class
End Namespace
