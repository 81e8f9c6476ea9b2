' Holds the settings objects for watermark, WebDAV, print-along and zoom. Each keeps its values as
' strings so that XmlSerializer writes them under the type names given by the XmlType attributes.
' Every class pairs a Copy, which builds a fresh instance member by member and calls Copy on
' nested objects instead of sharing the reference, with a typed Equals, which compares members in
' a fixed order and returns False at the first mismatch. Where a string holds an on/off or Boolean
' value, a Boolean wrapper marked XmlIgnore converts to and from it, so only the string form
' reaches the XML. CWatermark nests a CPositionAdjust and CZoom nests a CXYZoom, and their methods
' pass down to those objects.
Option Strict On

Imports System.Xml.Serialization

Namespace Address.Parameter

    ''' <summary>
    ''' The XmlType name makes the serializer write Watermark as the type name instead of the class
    ''' name.
    ''' </summary>
    <XmlType(TypeName:="Watermark")>
    Public Class CWatermark
        ''' <summary>
        ''' The string fields start as empty strings rather than Nothing. Equals depends on this
        ''' because it calls String.Equals on this instance's values.
        ''' </summary>
        Private myEnable As String = ""
        Private myType As String = ""
        Private myDensity As String = ""
        ''' <summary>
        ''' Created when the object is built, so PositionAdjust is not Nothing on a new instance.
        ''' Copy and Equals call through it without a check.
        ''' </summary>
        Private myPositionAdjust As New CPositionAdjust

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        Public Property Density() As String
            Get
                Return myDensity
            End Get
            Set(ByVal value As String)
                myDensity = value
            End Set
        End Property

        ''' <summary>
        ''' The setter accepts any object, including Nothing, and Copy and Equals would then fail on
        ''' it.
        ''' </summary>
        Public Property PositionAdjust() As CPositionAdjust
            Get
                Return myPositionAdjust
            End Get
            Set(ByVal value As CPositionAdjust)
                myPositionAdjust = value
            End Set
        End Property


        ''' <summary>
        ''' 複製
        ''' </summary>
        Public Function Copy() As CWatermark
            Dim objInfo As New CWatermark

            With objInfo
                .Enable = Me.Enable
                .Type = Me.Type
                .Density = Me.Density
                ' Strings above are assigned directly, which is enough because they are immutable.
                ' The nested position goes through its own Copy so the copy does not hold the same
                ' reference.
                .PositionAdjust = Me.PositionAdjust.Copy

            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 比較（すべてのメンバを対象）
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWatermark) As Boolean
            ' objInfo must not be Nothing, because the first read of .Enable would throw.
            ' String.Equals compares ordinally, so "On" and "on" count as different.
            With objInfo

                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If


                If Me.Type.Equals(.Type) = False Then
                    Return False
                End If

                If Me.Density.Equals(.Density) = False Then
                    Return False
                End If
                ' The nested position is compared through CPositionAdjust's own Equals, so the
                ' result follows that type's definition of equality.
                If Me.PositionAdjust.Equals(.PositionAdjust) = False Then
                    Return False
                End If

            End With

            Return True
        End Function

    End Class

    ''' <summary>
    ''' Serialized under the type name WebDavMode.
    ''' </summary>
    <XmlType(TypeName:="WebDavMode")>
    Public Class CWebDavMode

        ' <WebDavMode>
        Private myUser As String = ""
        Private myPassword As String = ""
        Private myFolder As String = ""
        Private myAddress As String = ""
        ''' <summary>
        ''' The port is held as text and starts as "80", the same value SetDefault restores.
        ''' </summary>
        Private myPortNo As String = "80"
        ''' <summary>
        ''' Proxy and Ssl have no initializer. The constructor fills them through the Boolean
        ''' wrappers before any other code can read them.
        ''' </summary>
        Private myProxy As String
        ''' <summary>
        ''' These constants are the only text the Boolean wrappers ever write.
        ''' </summary>
        Public Const WebDavProxy_ON As String = "On"
        Public Const WebDavProxy_OFF As String = "Off"
        Private mySsl As String
        Public Const WebDavSsl_ON As String = "On"
        Public Const WebDavSsl_OFF As String = "Off"

        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal value As String)
                myUser = value
            End Set
        End Property

        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property

        Public Property Folder() As String
            Get
                Return myFolder
            End Get
            Set(ByVal value As String)
                myFolder = value
            End Set
        End Property

        Public Property Address() As String
            Get
                Return myAddress
            End Get
            Set(ByVal value As String)
                myAddress = value
            End Set
        End Property

        ''' <summary>
        ''' PortNo is plain text, so Equals treats "80" and "080" as different ports.
        ''' </summary>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        Public Property Proxy() As String
            Get
                Return myProxy
            End Get
            Set(ByVal value As String)
                myProxy = value
            End Set
        End Property

        Public Property Ssl() As String
            Get
                Return mySsl
            End Get
            Set(ByVal value As String)
                mySsl = value
            End Set
        End Property


        ''' <summary>
        ''' Sets both switches through their Boolean setters, so myProxy and mySsl hold "Off"
        ''' instead of Nothing, which Equals would otherwise call a method on.
        ''' </summary>
        Public Sub New()
            IsProxy = False
            IsSsl = False
        End Sub

        '********************************************************************************
        '処理概要： 複製
        '引数：
        'パラメータ: 
        '戻り値：CWebDavMode  =複製したインスタンス
        '備考： 
        '********************************************************************************
        Public Function Copy() As CWebDavMode
            ' Copies the raw Proxy and Ssl strings, not the Boolean wrappers, so a stored value
            ' other than On or Off carries over unchanged instead of being turned into Off.
            Dim ret As New CWebDavMode

            With ret
                .User = Me.User
                .Password = Me.Password
                .Folder = Me.Folder
                .Address = Me.Address
                .PortNo = Me.PortNo
                .Proxy = Me.Proxy
                .Ssl = Me.Ssl

            End With

            Return ret
        End Function

        ''' <summary>
        ''' 比較（すべてのメンバを対象）
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWebDavMode) As Boolean
            ' objInfo must not be Nothing. Each string is compared ordinally and the first
            ' differing member ends the check. Password is compared too, so two settings that
            ' differ only in password are unequal.
            With objInfo

                If Me.User.Equals(.User) = False Then
                    Return False
                End If

                If Me.Password.Equals(.Password) = False Then
                    Return False
                End If

                If Me.Folder.Equals(.Folder) = False Then
                    Return False
                End If

                If Me.Address.Equals(.Address) = False Then
                    Return False
                End If

                If Me.PortNo.Equals(.PortNo) = False Then
                    Return False
                End If

                If Me.Proxy.Equals(.Proxy) = False Then
                    Return False
                End If

                If Me.Ssl.Equals(.Ssl) = False Then
                    Return False
                End If

            End With

            Return True
        End Function

        ''' <summary>
        ''' Restores the state of a new instance: empty user, password, folder and address, port
        ''' "80", and both switches Off.
        ''' </summary>
        Public Sub SetDefault()
            myUser = ""
            myPassword = ""
            myFolder = ""
            myAddress = ""
            myPortNo = "80"
            IsProxy = False
            IsSsl = False
        End Sub

        <XmlIgnore()> _
        Public Property IsProxy() As Boolean
            Get
                ' Only an exact "On" reads as True. "Off", empty text, Nothing or any other text
                ' reads as False.
                If myProxy = WebDavProxy_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' After any set the field holds exactly one of the two constants.
                If value = True Then
                    myProxy = WebDavProxy_ON
                Else
                    myProxy = WebDavProxy_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsSsl() As Boolean
            Get
                ' Follows the same rule as IsProxy: only "On" reads as True.
                If mySsl = WebDavSsl_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    mySsl = WebDavSsl_ON
                Else
                    mySsl = WebDavSsl_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' キー情報文字列の取得
        ''' </summary>
        Public Function GetKeyString() As String
            ' Joins the seven raw field values in a fixed order, each followed by CrLf, the last
            ' included. With defaults the result is four empty lines followed by "80", "Off" and
            ' "Off", each ending in CrLf. The password is part of the key, so the key changes
            ' whenever the password does.
            Dim ret As New System.Text.StringBuilder

            ret.Append(myUser)
            ret.Append(ControlChars.CrLf)
            ret.Append(myPassword)
            ret.Append(ControlChars.CrLf)
            ret.Append(myFolder)
            ret.Append(ControlChars.CrLf)
            ret.Append(myAddress)
            ret.Append(ControlChars.CrLf)
            ret.Append(myPortNo)
            ret.Append(ControlChars.CrLf)
            ret.Append(myProxy)
            ret.Append(ControlChars.CrLf)
            ret.Append(mySsl)
            ret.Append(ControlChars.CrLf)

            Return ret.ToString
        End Function
        ' </WebDavMode>
    End Class

    ''' <summary>
    ''' Serialized under the type name WithPrint.
    ''' </summary>
    <XmlType(TypeName:="WithPrint")> _
    Public Class CWithPrint

        ' <WithPrint>
        Private myEnable As String
        ''' <summary>
        ''' The on/off text values that IsEnable reads and writes.
        ''' </summary>
        Public Const ComOnOffEnabledOff As String = "Off"
        Public Const ComOnOffEnabledOn As String = "On"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Starts as Off, the same state SetDefault restores.
        ''' </summary>
        Public Sub New()
            Me.myEnable = ComOnOffEnabledOff
        End Sub

        '********************************************************************************
        '処理概要： 複製
        '引数：
        'パラメータ: 
        '戻り値：CWithPrint  =複製したインスタンス
        '備考： 
        '********************************************************************************
        Public Function Copy() As CWithPrint
            ' Copies the raw Enable text, so a value outside On/Off survives the copy.
            Dim ret As New CWithPrint

            With ret
                .Enable = Me.Enable
            End With

            Return ret
        End Function

        ''' <summary>
        ''' 比較（すべてのメンバを対象）
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWithPrint) As Boolean
            ' objInfo must not be Nothing, and this instance's Enable must be set because Equals
            ' is called on it. Enable is the only member compared.
            With objInfo

                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If


            End With

            Return True
        End Function

        Public Sub SetDefault()
            Me.myEnable = ComOnOffEnabledOff
        End Sub

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only the exact On text counts as enabled. Any other stored text reads as False.
                If myEnable = ComOnOffEnabledOn Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    Me.myEnable = ComOnOffEnabledOn
                Else
                    Me.myEnable = ComOnOffEnabledOff
                End If
            End Set
        End Property
        ' </WithPrint>
    End Class

    <XmlType(TypeName:="XYZoom")>
    Public Class CXYZoom
        ' <XYZoom>
        Private myX As String = "1"
        ''' <summary>
        ''' X and Y both start as the text "1", the same values SetDefault writes back.
        ''' </summary>
        Private myY As String = "1"

        Public Property X() As String
            Get
                Return myX
            End Get
            Set(ByVal value As String)
                myX = value
            End Set
        End Property

        Public Property Y() As String
            Get
                Return myY
            End Get
            Set(ByVal value As String)
                myY = value
            End Set
        End Property

        Public Sub New()
        End Sub

        '********************************************************************************
        '処理概要： 複製
        '引数：
        'パラメータ: 
        '戻り値：CXYZoom  =複製したインスタンス
        '備考： 
        '********************************************************************************
        Public Function Copy() As CXYZoom
            Dim ret As New CXYZoom

            With ret
                .X = Me.X
                .Y = Me.Y

            End With

            Return ret
        End Function

        ''' <summary>
        ''' 比較（すべてのメンバを対象）
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CXYZoom) As Boolean
            ' X and Y are compared as text, so "1" and "1.0" count as different even though a
            ' numeric reading would match.
            With objInfo

                If Me.X.Equals(.X) = False Then
                    Return False
                End If

                If Me.Y.Equals(.Y) = False Then
                    Return False
                End If

            End With

            Return True
        End Function

        ''' <summary>
        ''' Resets this instance in place. CZoom.SetDefault relies on this to reset its nested
        ''' XYZoom without replacing it.
        ''' </summary>
        Public Sub SetDefault()
            myX = "1"
            myY = "1"
        End Sub

        ' </XYZoom>
    End Class

    <XmlType(TypeName:="Zoom")>
    Public Class CZoom
        ' <Zoom>
        Private myMagType As String = ""
        ''' <summary>
        ''' AutoInfo holds the text form of a Boolean. CStr(False) gives "False", and IsAutoInfo
        ''' converts back with CBool.
        ''' </summary>
        Private myAutoInfo As String = CStr(False)
        ''' <summary>
        ''' Created when the object is built, so XYZoom is not Nothing for Copy, Equals or
        ''' SetDefault.
        ''' </summary>
        Private myXYZoom As New CXYZoom

        Public Property MagType() As String
            Get
                Return myMagType
            End Get
            Set(ByVal value As String)
                myMagType = value
            End Set
        End Property

        ''' <summary>
        ''' Serialized as an element named Auto instead of AutoInfo.
        ''' </summary>
        <XmlElement(ElementName:="Auto")> _
        Public Property AutoInfo() As String
            Get
                Return Me.myAutoInfo
            End Get
            Set(ByVal value As String)
                Me.myAutoInfo = value
            End Set
        End Property

        Public Property XYZoom() As CXYZoom
            Get
                Return myXYZoom
            End Get
            Set(ByVal value As CXYZoom)
                myXYZoom = value
            End Set
        End Property

        ''' <summary>
        ''' The empty constructor leaves the defaults to the field initializers: empty MagType,
        ''' AutoInfo "False" and a new XYZoom.
        ''' </summary>
        Public Sub New()
        End Sub

        '********************************************************************************
        '処理概要： 複製
        '引数：
        'パラメータ: 
        '戻り値：CZoom  =複製したインスタンス
        '備考： 
        '********************************************************************************
        Public Function Copy() As CZoom
            Dim ret As New CZoom

            With ret
                .MagType = Me.MagType
                .AutoInfo = Me.AutoInfo
                ' XYZoom goes through its own Copy, so the two zoom objects do not share one X/Y
                ' object.
                .XYZoom = Me.XYZoom.Copy

            End With

            Return ret
        End Function

        ''' <summary>
        ''' 比較（すべてのメンバを対象）
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CZoom) As Boolean
            ' objInfo must not be Nothing. MagType and AutoInfo are compared as text rather than
            ' as the values they encode, then XYZoom through its own Equals.
            With objInfo

                If Me.MagType.Equals(.MagType) = False Then
                    Return False
                End If

                If Me.AutoInfo.Equals(.AutoInfo) = False Then
                    Return False
                End If

                If Me.XYZoom.Equals(.XYZoom) = False Then
                    Return False
                End If

            End With

            Return True
        End Function

        Public Sub SetDefault()
            Me.myMagType = ""
            Me.myAutoInfo = CStr(False)
            ' Resets the existing XYZoom in place instead of replacing it, so any other holder of
            ' that same object also sees X and Y return to "1".
            Me.myXYZoom.SetDefault()
        End Sub

        <XmlIgnore()> _
        Public Property IsAutoInfo() As Boolean
            Get
                ' CBool accepts Boolean text such as "True" or "False" and numeric text, where
                ' zero is False. Any other text makes the conversion throw InvalidCastException.
                Return CBool(Me.myAutoInfo)
            End Get
            Set(ByVal value As Boolean)
                ' CStr writes "True" or "False", so the getter reads back the same value that was
                ' set.
                Me.myAutoInfo = CStr(value)
            End Set
        End Property
        ' </Zoom>
    End Class

End Namespace
