' Holds the IFAX settings: three plain string options, a file size limit kept as text, and three
' nested parameter objects, with the XmlType attribute naming the serialized type Ifax. The enable
' flag is stored as the string Enable, which is what gets serialized. IsEnable is an XML-ignored
' Boolean view that converts to and from that same field. Copy and Equals cover the seven
' serialized members but not IsEnable, which has no storage of its own and so needs no handling.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent
    '''----------------------------------------------------------------------------
    ''' <summary>
    '''     ＩＦＡＸユーザーメモリ設定クラス </summary>
    ''' <remarks></remarks>
    '''----------------------------------------------------------------------------
    <XmlType(TypeName:="Ifax")> _
    Public Class CPermanentIfax
        ''' <summary>
        ''' Defaults to the text "False"; IsEnable reads and writes this same field, so the two
        ''' properties cannot drift apart.
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>ＩＦＡＸ機能の有効状態 </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to the us_ascii constant. The three CharSet_ constants are the named choices,
        ''' though the setter stores any string unchecked. The initializer can refer to a constant
        ''' declared below it because constants are resolved at compile time.
        ''' </summary>
        Private myCharSet As String = CharSet_us_ascii
        Public Const CharSet_us_ascii As String = "us_ascii"
        Public Const CharSet_iso_2022_jp As String = "iso_2022_jp"
        Public Const CharSet_iso_8859_1 As String = "iso_8859_1"
        ''' <summary>文字セット </summary>
        Public Property CharSet() As String
            Get
                Return myCharSet
            End Get
            Set(ByVal Value As String)
                myCharSet = Value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to SuperFine, one of the two MaxResolutionSetting_ constants; as with CharSet,
        ''' any other string is accepted.
        ''' </summary>
        Private myMaxResolutionSetting As String = MaxResolutionSetting_SuperFine
        Public Const MaxResolutionSetting_SuperFine As String = "SuperFine"
        Public Const MaxResolutionSetting_UltraSuperFine As String = "UltraSuperFine"
        ''' <summary>Max画像解像度の設定 </summary>
        Public Property MaxResolutionSetting() As String
            Get
                Return myMaxResolutionSetting
            End Get
            Set(ByVal Value As String)
                myMaxResolutionSetting = Value
            End Set
        End Property

        Private myMdnDsn As Parameter.CMdnDsn = New Parameter.CMdnDsn
        ''' <summary>ＭＤＮ＆ＤＳＮ </summary>
        Public Property MdnDsn() As Parameter.CMdnDsn
            Get
                Return myMdnDsn
            End Get
            Set(ByVal Value As Parameter.CMdnDsn)
                myMdnDsn = Value
            End Set
        End Property

        ''' <summary>
        ''' The size limit is kept as a string starting at "0", so Equals compares text, and for
        ''' example "0" and "00" count as different.
        ''' </summary>
        Private myFileSize As String = "0"
        ''' <summary>ＦＩＬＥ サイズ制限 </summary>
        Public Property FileSize() As String
            Get
                Return myFileSize
            End Get
            Set(ByVal Value As String)
                myFileSize = Value
            End Set
        End Property

        Private myReport As Parameter.CIfaxPermanentReport = New Parameter.CIfaxPermanentReport
        ''' <summary>レポート出力 </summary>
        Public Property Report() As Parameter.CIfaxPermanentReport
            Get
                Return myReport
            End Get
            Set(ByVal Value As Parameter.CIfaxPermanentReport)
                myReport = Value
            End Set
        End Property

        Private myMachineReceptionAbility As Parameter.CIfaxModeCapability = New Parameter.CIfaxModeCapability
        ''' <summary>受信機能（ＭＣ出力） </summary>
        Public Property MachineReceptionAbility() As Parameter.CIfaxModeCapability
            Get
                Return myMachineReceptionAbility
            End Get
            Set(ByVal Value As Parameter.CIfaxModeCapability)
                myMachineReceptionAbility = Value
            End Set
        End Property

        ''' <summary> デフォルトコンストラクタ</summary>
        Public Sub New()
            'NONE
        End Sub

        '''----------------------------------------------------------------------------
        ''' <summary>
        '''     Objectコピー </summary>
        ''' <returns>  </returns>
        ''' <remarks></remarks>
        '''----------------------------------------------------------------------------
        Public Function Copy() As CPermanentIfax

            ' The new instance's own defaults, including the "False", us_ascii and SuperFine
            ' initial values, are all overwritten below.
            Dim objPermanentIfax As New CPermanentIfax()

            With objPermanentIfax
                ' The four string members are assigned directly, which is enough because .NET
                ' strings are immutable; the three nested objects go through their own Copy.
                .Enable = Me.Enable
                .CharSet = Me.CharSet
                .MaxResolutionSetting = Me.MaxResolutionSetting
                .MdnDsn = Me.MdnDsn.Copy
                .FileSize = Me.FileSize
                .Report = Me.Report.Copy
                .MachineReceptionAbility = Me.MachineReceptionAbility.Copy
            End With

            Return objPermanentIfax

        End Function

        ''' <summary>
        ''' Checks the seven stored members in the order Copy sets them and returns False at the
        ''' first mismatch. objInfo must not be Nothing, and every string member on this side must
        ''' be non-Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPermanentIfax) As Boolean


            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.CharSet.Equals(.CharSet) = False Then
                    Return False
                End If
                If Me.MaxResolutionSetting.Equals(.MaxResolutionSetting) = False Then
                    Return False
                End If
                If Me.MdnDsn.Equals(.MdnDsn) = False Then
                    Return False
                End If
                If Me.FileSize.Equals(.FileSize) = False Then
                    Return False
                End If
                If Me.Report.Equals(.Report) = False Then
                    Return False
                End If
                If Me.MachineReceptionAbility.Equals(.MachineReceptionAbility) = False Then
                    Return False
                End If

            End With

            Return True

        End Function

        ''' <summary>ＩＦＡＸ機能の有効状態 </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool converts the stored text, so "False" gives False and "True" gives True;
                ' text that CBool cannot convert makes this getter throw InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr of a Boolean yields "True" or "False". For example, after IsEnable = True,
                ' Enable reads "True", and that string is what gets serialized.
                myEnable = CStr(Value)
            End Set
        End Property
    End Class
End Namespace
