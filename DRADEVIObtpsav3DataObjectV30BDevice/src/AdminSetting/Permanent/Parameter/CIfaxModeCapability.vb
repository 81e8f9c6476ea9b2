' Groups the I-Fax mode settings: a capability flag stored as "True"/"False" text, plus
' resolution, paper and compression objects. The text flag is what XML serialization stores.
' IsIfaxCapability is excluded from XML and converts the flag with CBool and CStr. Copy and Equals
' cover the flag and all three children, passing each child to its own Copy or Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' I-Faxモード設定
    ''' </summary>
    <XmlType(namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CIfaxModeCapability
        ''' <summary>
        ''' The default is text that CBool can read, so IsIfaxCapability works on a new instance.
        ''' The three children are created up front, so Copy and Equals need no null checks.
        ''' </summary>
        Private myIfaxCapability As String = "False"
        Private myResolutionCapability As New CResolutionCapability
        Private myPaperCapability As New CPaperCapability
        Private myCompression As New CCompression

        ' I-Faxモード設定
        Public Property IfaxCapability() As String
            Get
                Return myIfaxCapability
            End Get
            Set(ByVal Value As String)
                myIfaxCapability = Value
            End Set
        End Property

        ' 解像度設定
        Public Property ResolutionCapability() As CResolutionCapability
            Get
                Return myResolutionCapability
            End Get
            Set(ByVal Value As CResolutionCapability)
                myResolutionCapability = Value
            End Set
        End Property

        ' 用紙設定
        Public Property PaperCapability() As CPaperCapability
            Get
                Return myPaperCapability
            End Get
            Set(ByVal Value As CPaperCapability)
                myPaperCapability = Value
            End Set
        End Property

        '圧縮設定
        Public Property Compression() As CCompression
            Get
                Return myCompression
            End Get
            Set(ByVal Value As CCompression)
                myCompression = Value
            End Set
        End Property

        '=========================================================================
        ' サービス様向けコード（flow エラー GUI.Fax.Scan_To_Mail の発生を抑止する）
        '=========================================================================
        ' I-Faxモード設定
        <XmlIgnoreAttribute()> Public Property IsIfaxCapability() As Boolean
            Get
                ' CBool accepts "True" or "False" in any letter case, and numeric text, where any
                ' nonzero value is True (for example "1"). An empty string or other text throws
                ' InvalidCastException.
                Return CBool(myIfaxCapability)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr of a Boolean gives "True" or "False", so after this setter runs the getter
                ' can always read the value back.
                myIfaxCapability = CStr(Value)
            End Set
        End Property

        ''' <summary>
        '''  copy
        ''' </summary>
        ''' <returns>コピーインスタンス</returns>
        Public Function Copy() As CIfaxModeCapability
            Dim objInfo As New CIfaxModeCapability

            With objInfo
                .IfaxCapability = Me.IfaxCapability

                ' Each child is copied through its own Copy, so the result does not share it with
                ' Me. A child set to Nothing would throw here.
                .ResolutionCapability = Me.ResolutionCapability.Copy()
                .PaperCapability = Me.PaperCapability.Copy()
                .Compression = Me.Compression.Copy()
            End With
            Return objInfo
        End Function
        ''' <summary>
        '''  equals
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CIfaxModeCapability) As Boolean
            With objInfo

                ' Not is applied after the comparison, so this reads Not (x.Equals(y) = True),
                ' which means the strings differ. The comparison is ordinal, so "true" and "True"
                ' count as different even though CBool reads both as True.
                If Not IfaxCapability.Equals(.IfaxCapability) = True Then
                    Return False
                End If

                If Not ResolutionCapability.Equals(.ResolutionCapability) = True Then
                    Return False
                End If
                If Not PaperCapability.Equals(.PaperCapability) = True Then
                    Return False
                End If
                If Not Compression.Equals(.Compression) = True Then
                    Return False
                End If
                Return True
            End With
        End Function
    End Class
End Namespace
