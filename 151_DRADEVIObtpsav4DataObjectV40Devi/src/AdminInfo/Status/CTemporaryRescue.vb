' Holds one string per device unit (cassette trays, large-capacity tray, manual tray, document
' feeder, disk, finishing units, fax, network and ports), serialized by XmlSerializer under the
' XmlType namespace. The class reads no meaning into the values. All eighteen properties are plain
' wrappers over backing fields initialised to empty strings. Copy and Equals each walk the same
' eighteen properties in declaration order. Adding or removing a unit means changing the field,
' Copy and Equals together.
Imports System.Xml.Serialization

Namespace AdminInfo.Status
    ''' <summary>
    ''' 装置一時救済情報
    ''' </summary>
    <XmlType(Namespace:="DataObjectV40.Device.AdminInfo.Status")> _
    Public Class CTemporaryRescue
        '1 段目カセット給紙ユニット
        Private myTray1 As String = ""
        ''' <summary>
        ''' Tray1 to Tray4 are independent. Nothing here checks them against each other, and a tray
        ''' that is never set keeps the empty default.
        ''' </summary>
        Public Property Tray1() As String
            Set(ByVal Value As String)
                myTray1 = Value
            End Set
            Get
                Return myTray1
            End Get
        End Property
        '2 段目カセット給紙ユニット
        Private myTray2 As String = ""
        Public Property Tray2() As String
            Set(ByVal Value As String)
                myTray2 = Value
            End Set
            Get
                Return myTray2
            End Get
        End Property
        '3 段目カセット給紙ユニット
        Private myTray3 As String = ""
        Public Property Tray3() As String
            Set(ByVal Value As String)
                myTray3 = Value
            End Set
            Get
                Return myTray3
            End Get
        End Property
        '4 段目カセット給紙ユニット
        Private myTray4 As String = ""
        Public Property Tray4() As String
            Set(ByVal Value As String)
                myTray4 = Value
            End Set
            Get
                Return myTray4
            End Get
        End Property
        'LCT (Large Capacity cassette Tray)
        Private myLct As String = ""
        Public Property Lct() As String
            Set(ByVal Value As String)
                myLct = Value
            End Set
            Get
                Return myLct
            End Get
        End Property
        'IR・EDHユニット
        Private myIrEdh As String = ""
        Public Property IrEdh() As String
            Set(ByVal Value As String)
                myIrEdh = Value
            End Set
            Get
                Return myIrEdh
            End Get
        End Property
        '手差しトレイ
        Private myManualTray As String = ""
        Public Property ManualTray() As String
            Set(ByVal Value As String)
                myManualTray = Value
            End Set
            Get
                Return myManualTray
            End Get
        End Property
        'YMCユニット
        Private myYMCUnit As String = ""
        Public Property YMCUnit() As String
            Set(ByVal Value As String)
                myYMCUnit = Value
            End Set
            Get
                Return myYMCUnit
            End Get
        End Property
        '自動原稿送り装置（Automatic Document Feeder）
        Private myAdf As String = ""
        Public Property Adf() As String
            Set(ByVal Value As String)
                myAdf = Value
            End Set
            Get
                Return myAdf
            End Get
        End Property
        'ハードディスク
        Private myHdd As String = ""
        Public Property Hdd() As String
            Set(ByVal Value As String)
                myHdd = Value
            End Set
            Get
                Return myHdd
            End Get
        End Property
        '給紙ユニット(特殊給紙ユニット)
        Private myPaperInputTray As String = ""
        ''' <summary>
        ''' Kept separate from Tray1 to Tray4 and ManualTray; it is copied and compared on its own.
        ''' </summary>
        Public Property PaperInputTray() As String
            Set(ByVal Value As String)
                myPaperInputTray = Value
            End Set
            Get
                Return myPaperInputTray
            End Get
        End Property
        'パンチユニット
        Private myPunch As String = ""
        Public Property Punch() As String
            Set(ByVal Value As String)
                myPunch = Value
            End Set
            Get
                Return myPunch
            End Get
        End Property
        'Zフォルディングユニット
        Private myPZFolder As String = ""
        ''' <summary>
        ''' PZFolder and Folder are distinct properties and are compared one after the other.
        ''' </summary>
        Public Property PZFolder() As String
            Set(ByVal Value As String)
                myPZFolder = Value
            End Set
            Get
                Return myPZFolder
            End Get
        End Property
        'フォルダーユニット
        Private myFolder As String = ""
        Public Property Folder() As String
            Set(ByVal Value As String)
                myFolder = Value
            End Set
            Get
                Return myFolder
            End Get
        End Property
        'ファックスユニット
        Private myFax As String = ""
        Public Property Fax() As String
            Set(ByVal Value As String)
                myFax = Value
            End Set
            Get
                Return myFax
            End Get
        End Property
        'ネットワーク
        Private myNetwork As String = ""
        Public Property Network() As String
            Set(ByVal Value As String)
                myNetwork = Value
            End Set
            Get
                Return myNetwork
            End Get
        End Property
        '統合ブリッジローカルポート
        Private myParallel As String = ""
        ''' <summary>
        ''' XmlSerializer uses the property name Parallel as the element name by default. Renaming
        ''' it changes the serialized form even though the comment above describes the port
        ''' differently.
        ''' </summary>
        Public Property Parallel() As String
            Set(ByVal Value As String)
                myParallel = Value
            End Set
            Get
                Return myParallel
            End Get
        End Property
        '統合ブリッジ USBポート
        Private myUsb As String = ""
        Public Property Usb() As String
            Set(ByVal Value As String)
                myUsb = Value
            End Set
            Get
                Return myUsb
            End Get
        End Property

        'コンストラクタ
        Public Sub New()
        End Sub

        'コピーメソッド
        Public Function Copy() As CTemporaryRescue

            ' Each value is copied through the public setters. Strings are immutable, so later
            ' changes to either object never appear in the other.
            Dim objNew As New CTemporaryRescue()
            With objNew
                .Tray1 = Tray1
                .Tray2 = Tray2
                .Tray3 = Tray3
                .Tray4 = Tray4
                .Lct = Lct
                .IrEdh = IrEdh
                .ManualTray = ManualTray
                .YMCUnit = YMCUnit
                .Adf = Adf
                .Hdd = Hdd
                .PaperInputTray = PaperInputTray
                .Punch = Punch
                .PZFolder = PZFolder
                .Folder = Folder
                .Fax = Fax
                .Network = Network
                .Parallel = Parallel
                .Usb = Usb
            End With
            Return objNew

        End Function

        '等価比較メソッド
        Public Function Equals(ByVal objInfo As CTemporaryRescue) As Boolean

            ' objInfo must not be Nothing, or reading .Tray1 throws NullReferenceException. Fields
            ' are compared with ordinal, case-sensitive String.Equals in declaration order, and
            ' the first mismatch returns False. For example, two objects that differ only in Usb
            ' pass all seventeen earlier checks first. A field left Nothing on this side throws,
            ' while Nothing on the other side only yields False.
            With objInfo
                If Not Tray1.Equals(.Tray1) Then
                    Return False
                ElseIf Not Tray2.Equals(.Tray2) Then
                    Return False
                ElseIf Not Tray3.Equals(.Tray3) Then
                    Return False
                ElseIf Not Tray4.Equals(.Tray4) Then
                    Return False
                ElseIf Not Lct.Equals(.Lct) Then
                    Return False
                ElseIf Not IrEdh.Equals(.IrEdh) Then
                    Return False
                ElseIf Not ManualTray.Equals(.ManualTray) Then
                    Return False
                ElseIf Not YMCUnit.Equals(.YMCUnit) Then
                    Return False
                ElseIf Not Adf.Equals(.Adf) Then
                    Return False
                ElseIf Not Hdd.Equals(.Hdd) Then
                    Return False
                ElseIf Not PaperInputTray.Equals(.PaperInputTray) Then
                    Return False
                ElseIf Not Punch.Equals(.Punch) Then
                    Return False
                ElseIf Not PZFolder.Equals(.PZFolder) Then
                    Return False
                ElseIf Not Folder.Equals(.Folder) Then
                    Return False
                ElseIf Not Fax.Equals(.Fax) Then
                    Return False
                ElseIf Not Network.Equals(.Network) Then
                    Return False
                ElseIf Not Parallel.Equals(.Parallel) Then
                    Return False
                ElseIf Not Usb.Equals(.Usb) Then
                    Return False
                Else
                    ' Reached only when all eighteen values match exactly.
                    Return True
                End If
            End With

        End Function

    End Class

End Namespace
