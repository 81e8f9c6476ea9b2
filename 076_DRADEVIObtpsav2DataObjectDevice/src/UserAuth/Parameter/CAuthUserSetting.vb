' Holds one user's authentication entry as XML-serialized string fields plus five nested limit
' objects, and gives whole-object copying, comparison and reset. The constructor gives every
' string a non-null value and creates each child, because Copy, Equals and SetDefault call through
' those fields and children without null checks. Copy builds a new object and calls Copy on each
' child, so the copy owns separate child instances. Equals walks the same fields in the same order
' and stops at the first ordinal string mismatch or child mismatch. DispAuthNo derives a
' zero-padded display form of AuthNo that is left out of XML.
Namespace UserAuth.Parameter
    ''' <summary>
    ''' XmlType puts the serialized type in this XML namespace; XmlSerializer also needs the public
    ''' parameterless constructor below.
    ''' </summary>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObject.Device.UserAuth.Parameter")> _
    Public Class CAuthUserSetting
        Inherits Object

        ''' <summary>
        ''' Minimum width that DispAuthNo pads AuthNo to; numbers longer than this are not cut.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 4

        Private myAuthNo As String
        Private myUserType As String
        Private myAddress As String
        Private myUserName As String
        ''' <summary>
        ''' Held as text, not Boolean; the constructor sets it to "True", and SetDefault leaves it
        ''' unchanged.
        ''' </summary>
        Private myOverWritePassword As String
        Private myPassword As String
        ''' <summary>
        ''' Starts as "TrackName"; SetDefault does not touch it, so it keeps whatever was last set.
        ''' </summary>
        Private myTargetTrackType As String
        Private myTrackID As String
        Private myTrackName As String
        Private myFunctionLimit As CFunctionLimit
        Private myTotalPrint As CTotalPrint
        Private myBwPrint As CBwPrint
        Private myColorPrint As CColorPrint
        Private myColorSend As CUserColorSend

        Public Property AuthNo() As String
            Get
                Return myAuthNo
            End Get
            Set(ByVal value As String)
                myAuthNo = value
            End Set
        End Property

        Public Property UserType() As String
            Get
                Return myUserType
            End Get
            Set(ByVal value As String)
                myUserType = value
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

        Public Property UserName() As String
            Get
                Return myUserName
            End Get
            Set(ByVal value As String)
                myUserName = value
            End Set
        End Property

        Public Property OverWritePassword() As String
            Get
                Return myOverWritePassword
            End Get
            Set(ByVal value As String)
                myOverWritePassword = value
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


        Public Property TargetTrackType() As String
            Get
                Return myTargetTrackType
            End Get
            Set(ByVal value As String)
                myTargetTrackType = value
            End Set
        End Property

        Public Property TrackID() As String
            Get
                Return myTrackID
            End Get
            Set(ByVal value As String)
                myTrackID = value
            End Set
        End Property

        Public Property TrackName() As String
            Get
                Return myTrackName
            End Get
            Set(ByVal value As String)
                myTrackName = value
            End Set
        End Property

        Public Property FunctionLimit() As CFunctionLimit
            Get
                Return myFunctionLimit
            End Get
            Set(ByVal value As CFunctionLimit)
                myFunctionLimit = value
            End Set
        End Property

        Public Property TotalPrint() As CTotalPrint
            Get
                Return myTotalPrint
            End Get
            Set(ByVal value As CTotalPrint)
                myTotalPrint = value
            End Set
        End Property

        Public Property BwPrint() As CBwPrint
            Get
                Return myBwPrint
            End Get
            Set(ByVal value As CBwPrint)
                myBwPrint = value
            End Set
        End Property

        Public Property ColorPrint() As CColorPrint
            Get
                Return myColorPrint
            End Get
            Set(ByVal value As CColorPrint)
                myColorPrint = value
            End Set
        End Property

        Public Property ColorSend() As CUserColorSend
            Get
                Return myColorSend
            End Get
            Set(ByVal value As CUserColorSend)
                myColorSend = value
            End Set
        End Property

        'コンストラクタ
        Public Sub New()
            ' Every string starts non-null and every child is created here, because Copy, Equals
            ' and SetDefault call members on them directly; setting any of them to Nothing
            ' afterwards makes those calls throw NullReferenceException.
            myAuthNo = ""
            myUserType = "User"
            myAddress = ""
            myUserName = ""
            myOverWritePassword = "True"
            myPassword = ""
            myTargetTrackType = "TrackName"
            myTrackID = ""
            myTrackName = ""
            myFunctionLimit = New CFunctionLimit
            myTotalPrint = New CTotalPrint
            myBwPrint = New CBwPrint
            myColorPrint = New CColorPrint
            myColorSend = New CUserColorSend
        End Sub

        Public Function Copy() As CAuthUserSetting

            ' The constructor's own children on this new object are replaced straight away by the
            ' copies below.
            Dim retObj As New CAuthUserSetting

            With retObj
                ' Strings cannot be changed in place, so sharing the same string instances cannot
                ' let one object alter the other; only the children need their own Copy.
                .AuthNo = Me.AuthNo
                .UserType = Me.UserType
                .Address = Me.Address
                .UserName = Me.UserName
                .OverWritePassword = Me.OverWritePassword
                .Password = Me.Password
                .TargetTrackType = Me.TargetTrackType
                .TrackID = Me.TrackID
                .TrackName = Me.TrackName
                ' Each child's Copy gives the new object separate instances, so changing a limit
                ' on the copy leaves this object untouched.
                .FunctionLimit = Me.FunctionLimit.Copy
                .TotalPrint = Me.TotalPrint.Copy
                .BwPrint = Me.BwPrint.Copy
                .ColorPrint = Me.ColorPrint.Copy
                .ColorSend = Me.ColorSend.Copy
            End With

            Return retObj

        End Function

        ''' <summary>
        ''' Overloads rather than overrides Object.Equals, so code holding an Object reference, and
        ''' collections, still use reference equality. objInfo must not be Nothing, since the With
        ''' block reads its members directly and would throw NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAuthUserSetting) As Boolean


            With objInfo

                ' String.Equals is ordinal and case-sensitive: "True" and "true" count as
                ' different, as do "" and Nothing.
                If Me.AuthNo.Equals(.AuthNo) = False Then Return False
                If Me.UserType.Equals(.UserType) = False Then Return False
                If Me.Address.Equals(.Address) = False Then Return False
                If Me.UserName.Equals(.UserName) = False Then Return False
                If Me.OverWritePassword.Equals(.OverWritePassword) = False Then Return False
                If Me.Password.Equals(.Password) = False Then Return False
                If Me.TargetTrackType.Equals(.TargetTrackType) = False Then Return False
                If Me.TrackID.Equals(.TrackID) = False Then Return False
                If Me.TrackName.Equals(.TrackName) = False Then Return False
                ' Overload resolution picks each child's typed Equals, so children compare field
                ' by field rather than by reference.
                If Me.FunctionLimit.Equals(.FunctionLimit) = False Then Return False
                If Me.TotalPrint.Equals(.TotalPrint) = False Then Return False
                If Me.BwPrint.Equals(.BwPrint) = False Then Return False
                If Me.ColorPrint.Equals(.ColorPrint) = False Then Return False
                If Me.ColorSend.Equals(.ColorSend) = False Then Return False

            End With

            Return True

        End Function

        ' ******** インポート不要項目 *****************
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property DispAuthNo() As String
            Get
                ' IsNumeric accepts any numeric text, so "12" becomes "0012", "12345" stays
                ' "12345", and "" or text such as "A1" gives "" rather than an error.
                If IsNumeric(myAuthNo) Then
                    Return myAuthNo.PadLeft(CAuthUserSetting.LENGTH_NUMBER, CChar("0"))
                Else
                    Return ""
                End If

            End Get
        End Property

        ''' <summary>
        ''' Resets to the constructor's values except OverWritePassword and TargetTrackType, which
        ''' keep their current text. Children are reset in place through their own SetDefault, so
        ''' any code still holding a reference to one of them sees the reset too.
        ''' </summary>
        Public Sub SetDefault()
            myAuthNo = ""
            myUserType = "User"
            myAddress = ""
            myUserName = ""
            myPassword = ""
            myTrackID = ""
            myTrackName = ""
            myFunctionLimit.SetDefault()
            myTotalPrint.SetDefault()
            myBwPrint.SetDefault()
            myColorPrint.SetDefault()
            myColorSend.SetDefault()
        End Sub

    End Class
End Namespace
