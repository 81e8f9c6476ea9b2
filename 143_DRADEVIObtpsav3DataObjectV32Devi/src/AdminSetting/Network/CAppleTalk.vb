' Holds AppleTalk settings for XML serialization: a use setting stored as a string, a printer name
' and a Parameter.CZone composite. The constructor starts Enable as "False", so the Boolean view
' IsEnable can be read on a new object. Copy and Equals handle the strings directly and pass the
' Zone to its own Copy and Equals methods. IsEnable converts between Boolean and the stored string
' and is excluded from serialization, so only Enable appears in the XML.
Namespace AdminSetting.Network
    ''' <summary>
    ''' DeviceSpecific.Setting.Network.AppleTalk情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Network")> _
    Public Class CAppleTalk

#Region " Variable "

        ''' <summary>使用設定</summary>
        Private myEnable As String
        ''' <summary>プリンタ名</summary>
        Private myPrinterName As String
        ''' <summary>Zone</summary>
        Private myZone As Parameter.CZone

#End Region

#Region " Property "
        ''' <summary>使用設定</summary>
        Public Property Enable() As String
            Set(ByVal Value As String)
                myEnable = Value
            End Set
            Get
                Return myEnable
            End Get
        End Property

        ''' <summary>プリンタ名</summary>
        Public Property PrinterName() As String
            Set(ByVal Value As String)
                myPrinterName = Value
            End Set
            Get
                Return myPrinterName
            End Get
        End Property

        ''' <summary>Zone</summary>
        Public Property Zone() As Parameter.CZone
            Set(ByVal Value As Parameter.CZone)
                myZone = Value
            End Set
            Get
                Return myZone
            End Get
        End Property

        ''' <summary>
        ''' Enable starts as "False" rather than an empty string because the IsEnable getter
        ''' converts it with CBool, which rejects an empty string.
        ''' </summary>
        Public Sub New()
            myEnable = "False"
            myPrinterName = ""
            myZone = New Parameter.CZone
        End Sub

#End Region

#Region " Method "

        ' 機能      : 値コピー
        '
        ' 返り値    : DeviceInfoオブジェクト  コピーされたオブジェクト
        '
        ' 機能説明  : このオブジェクトの値をコピーして新しいオブジェクトに設定し返します。
        '
        ' 備考      :
        Public Function Copy() As CAppleTalk
            Dim obj As New CAppleTalk
            With obj
                .Enable = Enable
                .PrinterName = PrinterName
                ' Zone goes through its own Copy method instead of being assigned, so the copy
                ' does not take this object's Zone reference.
                .Zone = Zone.Copy
            End With
            Return obj
        End Function

        ' 機能      : 等価比較
        '
        ' 返り値    : True=等しい,False=等しくない
        '
        ' 機能説明  : このオブジェクトの値と指定されたオブジェクトの値を等価比較します。
        '
        ' 備考      :
        Public Overloads Function Equals(ByVal objInfo As CAppleTalk) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.PrinterName.Equals(.PrinterName) = False Then Return False
                ' Zone is compared last, through Parameter.CZone's Equals; the two string checks
                ' before it are ordinal and case-sensitive.
                If Me.Zone.Equals(.Zone) = False Then Return False
            End With
            Return True
        End Function

#End Region

#Region "Special XmlSerialize Propaty"
        ''' <summary> Enable設定項目　プロパティ（シリアライズ除外）</summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Set(ByVal Value As Boolean)
                ' Boolean-to-String conversion stores "True" or "False", so setting IsEnable also
                ' changes what Enable returns and what is serialized.
                myEnable = Value
            End Set
            Get
                ' CBool parses the stored text without regard to case, so "True" gives True and
                ' "false" gives False. A numeric string such as "0" gives False, and an empty or
                ' other non-Boolean string throws InvalidCastException.
                Return CBool(myEnable)
            End Get
        End Property
#End Region

    End Class
End Namespace
