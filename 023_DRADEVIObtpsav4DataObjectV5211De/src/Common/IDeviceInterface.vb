' Holds small groups of device settings as plain strings, each backing field starting as an empty
' string. Every class pairs a Copy, which builds a new instance and assigns each field, with a
' typed Equals overload, which compares field by field and returns False at the first mismatch.
' Callers can take a snapshot with Copy and later use Equals against it to detect edits. The
' methods don't call one another, and no class depends on any other in this file, so each can be
' changed on its own.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common
Namespace Common
#Region "CCommonDimension"
    ''' <summary>CCommonDimension</summary>
    Public Class CCommonDimension
        ''' <summary>
        ''' Starting at empty rather than Nothing lets Equals call X.Equals on a freshly built
        ''' instance without a null check; assigning Nothing through the setter removes that
        ''' guarantee and makes Equals throw.
        ''' </summary>
        Private myX As String = ""
        Public Property X() As String
            Get
                Return myX
            End Get
            Set(ByVal Value As String)
                myX = Value
            End Set
        End Property
        Private myY As String = ""
        Public Property Y() As String
            Get
                Return myY
            End Get
            Set(ByVal Value As String)
                myY = Value
            End Set
        End Property
        ''' <summary>コンストラクタ</summary>
        Sub New()
            '''''''''オブジェクトの生成'''''''''
            '''''''''初期化処理'''''''''
        End Sub
        ''' <summary>オブジェクトのコピー</summary>
        Public Function Copy() As CCommonDimension
            ' Sharing the string references is enough for an independent copy, since .NET strings
            ' are immutable and a later change to this object's X or Y replaces the reference
            ' rather than altering the text.
            Dim ret As CCommonDimension = New CCommonDimension
            With ret
                .X = X
                .Y = Y
            End With
            Return ret
        End Function
        ''' <summary>オブジェクトの比較</summary>
        Public Overloads Function Equals(ByVal objInfo As CCommonDimension) As Boolean
            ' objInfo's members are read directly, so it must not be Nothing. Because this is
            ' declared Overloads, not Overrides, Object.Equals(Object) is untouched: a call
            ' through an Object-typed reference still compares references.
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so "10" against "10.0" or "abc"
                ' against "ABC" gives False; nothing is parsed as a number.
                If X.Equals(.X) = False Then Return False
                If Y.Equals(.Y) = False Then Return False
            End With
            Return True
        End Function
    End Class
#End Region
    ''' <summary>
    ''' Holds the strings Core and DeviceCustomize with the same copy and compare pattern as
    ''' CCommonDimension.
    ''' </summary>
    Public Class CCommonImplementVersion

        Private myCore As String = ""

        ''' <summary>Core</summary>
        Public Property Core() As String
            Get
                Return myCore
            End Get
            Set(ByVal Value As String)
                myCore = Value
            End Set
        End Property

        Private myDeviceCustomize As String = ""

        ''' <summary>DeviceCustomize</summary>
        Public Property DeviceCustomize() As String
            Get
                Return myDeviceCustomize
            End Get
            Set(ByVal Value As String)
                myDeviceCustomize = Value
            End Set
        End Property

        ''' <summary>コンストラクタ</summary>
        Sub New()
            ''''''''' オブジェクトの生成 '''''''''

            ''''''''' 初期化処理 '''''''''
        End Sub

        ''' <summary>オブジェクトのコピー</summary>
        Public Function Copy() As CCommonImplementVersion
            Dim ret As CCommonImplementVersion = New CCommonImplementVersion()

            ' Both fields are copied by reference, which is safe for immutable strings, so the
            ' copy never tracks later edits to this instance.
            With ret
                .Core = Core
                .DeviceCustomize = DeviceCustomize
            End With
            Return ret
        End Function

        ''' <summary>オブジェクトの比較</summary>
        Public Overloads Function Equals(ByVal objInfo As CCommonImplementVersion) As Boolean
            ' Core is checked before DeviceCustomize; both must match exactly, so "1.0" against
            ' "1.00" returns False.
            With objInfo
                If Core.Equals(.Core) = False Then
                    Return False
                End If
                If DeviceCustomize.Equals(.DeviceCustomize) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
    ''' <summary>
    ''' Keeps Enable, Direction and Value as uninterpreted text; no member here validates or
    ''' converts them.
    ''' </summary>
    Public Class CCommonHorizontal

        Private myEnable As String = ""

        ''' <summary>Enable</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Private myDirection As String = ""

        ''' <summary>Direction</summary>
        Public Property Direction() As String
            Get
                Return myDirection
            End Get
            Set(ByVal Value As String)
                myDirection = Value
            End Set
        End Property


        Private myValue As String = ""

        ''' <summary>Value</summary>
        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                ' Inside the setter the parameter named Value shadows the property of the same
                ' name, so this assigns the incoming argument, not the current property value.
                myValue = Value
            End Set
        End Property

        ''' <summary>コンストラクタ</summary>
        Sub New()
            ''''''''' オブジェクトの生成 '''''''''
        End Sub

        ''' <summary>オブジェクトのコピー</summary>
        Public Function Copy() As CCommonHorizontal
            Dim ret As CCommonHorizontal = New CCommonHorizontal()

            With ret
                .Enable = Enable
                .Direction = Direction
                ' Within the With block the dotted .Value is ret's property, while the bare Value
                ' is this instance's property, because no parameter is in scope here.
                .Value = Value
            End With
            Return ret
        End Function

        ''' <summary>オブジェクトの比較</summary>
        Public Overloads Function Equals(ByVal objInfo As CCommonHorizontal) As Boolean
            ' Fields are compared in the order Enable, Direction, Value, and a difference in any
            ' one of them makes the whole result False.
            With objInfo
                If Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Direction.Equals(.Direction) = False Then
                    Return False
                End If
                If Value.Equals(.Value) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Same shape as CCommonHorizontal without Enable; the two classes are unrelated, and neither
    ''' Equals accepts the other type.
    ''' </summary>
    Public Class CCommonHorizontal2

        Private myDirection As String = ""

        ''' <summary>Direction</summary>
        Public Property Direction() As String
            Get
                Return myDirection
            End Get
            Set(ByVal Value As String)
                myDirection = Value
            End Set
        End Property


        Private myValue As String = ""

        ''' <summary>Value</summary>
        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                ' As in CCommonHorizontal, the setter's Value parameter shadows the property, so
                ' the argument is what gets stored.
                myValue = Value
            End Set
        End Property

        ''' <summary>コンストラクタ</summary>
        Sub New()
            ''''''''' オブジェクトの生成 '''''''''
        End Sub

        ''' <summary>オブジェクトのコピー</summary>
        Public Function Copy() As CCommonHorizontal2
            Dim ret As CCommonHorizontal2 = New CCommonHorizontal2()

            With ret
                .Direction = Direction
                .Value = Value
            End With
            Return ret
        End Function

        ''' <summary>オブジェクトの比較</summary>
        Public Overloads Function Equals(ByVal objInfo As CCommonHorizontal2) As Boolean
            With objInfo
                If Direction.Equals(.Direction) = False Then
                    Return False
                End If
                If Value.Equals(.Value) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

End Namespace

Namespace Common
    ''' <summary>
    ''' Keeps five GUI-related settings as text, so flag values such as "True" and "true" count as
    ''' different under Equals.
    ''' </summary>
    Public Class CCommonCommonGUIFlg
        Private myUsingCommonGui As String = ""

        ''' <summary>UsingCommonGui</summary>
        Public Property UsingCommonGui() As String
            Get
                Return myUsingCommonGui
            End Get
            Set(ByVal Value As String)
                myUsingCommonGui = Value
            End Set
        End Property


        Private myShowSaveCheck As String = ""

        ''' <summary>ShowSaveCheck</summary>
        Public Property ShowSaveCheck() As String
            Get
                Return myShowSaveCheck
            End Get
            Set(ByVal Value As String)
                myShowSaveCheck = Value
            End Set
        End Property


        Private myUserChecked As String = ""

        ''' <summary>UserChecked</summary>
        Public Property UserChecked() As String
            Get
                Return myUserChecked
            End Get
            Set(ByVal Value As String)
                myUserChecked = Value
            End Set
        End Property


        Private myTitle As String = ""

        ''' <summary>Title</summary>
        Public Property Title() As String
            Get
                Return myTitle
            End Get
            Set(ByVal Value As String)
                myTitle = Value
            End Set
        End Property


        Private myLanguage As String = ""

        ''' <summary>Language</summary>
        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal Value As String)
                myLanguage = Value
            End Set
        End Property

        ''' <summary>コンストラクタ</summary>
        Sub New()
            ''''''''' オブジェクトの生成 '''''''''
        End Sub

        ''' <summary>オブジェクトのコピー</summary>
        Public Function Copy() As CCommonCommonGUIFlg
            Dim ret As CCommonCommonGUIFlg = New CCommonCommonGUIFlg()

            ' All five fields are carried over, so any field added to this class must also be
            ' added here and in Equals, or copies and comparisons will ignore it.
            With ret
                .UsingCommonGui = UsingCommonGui
                .ShowSaveCheck = ShowSaveCheck
                .UserChecked = UserChecked
                .Title = Title
                .Language = Language
            End With
            Return ret
        End Function

        ''' <summary>オブジェクトの比較</summary>
        Public Overloads Function Equals(ByVal objInfo As CCommonCommonGUIFlg) As Boolean
            ' Checks run in declaration order; objInfo must not be Nothing, since its members are
            ' read without a guard.
            With objInfo
                If UsingCommonGui.Equals(.UsingCommonGui) = False Then
                    Return False
                End If
                If ShowSaveCheck.Equals(.ShowSaveCheck) = False Then
                    Return False
                End If
                If UserChecked.Equals(.UserChecked) = False Then
                    Return False
                End If
                If Title.Equals(.Title) = False Then
                    Return False
                End If
                If Language.Equals(.Language) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Holds two condition strings; the first is exposed as AutoInfo although its field is myAuto
    ''' and its summary says Auto.
    ''' </summary>
    Public Class CCommonCreateCondition

        Private myAuto As String = ""

        ''' <summary>Auto</summary>
        Public Property AutoInfo() As String
            Get
                ' Code outside the class must use the name AutoInfo; no member named Auto exists.
                Return myAuto
            End Get
            Set(ByVal Value As String)
                myAuto = Value
            End Set
        End Property


        Private myOverWrite As String = ""

        ''' <summary>OverWrite</summary>
        Public Property OverWrite() As String
            Get
                Return myOverWrite
            End Get
            Set(ByVal Value As String)
                myOverWrite = Value
            End Set
        End Property

        ''' <summary>コンストラクタ</summary>
        Sub New()
            ''''''''' オブジェクトの生成 '''''''''
        End Sub

        ''' <summary>オブジェクトのコピー</summary>
        Public Function Copy() As CCommonCreateCondition
            Dim ret As CCommonCreateCondition = New CCommonCreateCondition()

            With ret
                ' Uses AutoInfo on both sides, so the copy carries myAuto through the public
                ' property.
                .AutoInfo = AutoInfo
                .OverWrite = OverWrite
            End With
            Return ret
        End Function

        ''' <summary>オブジェクトの比較</summary>
        Public Overloads Function Equals(ByVal objInfo As CCommonCreateCondition) As Boolean
            With objInfo
                If AutoInfo.Equals(.AutoInfo) = False Then
                    Return False
                End If
                If OverWrite.Equals(.OverWrite) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Holds DeleteAll and DeleteNo as text; nothing here relates one to the other, so both may be
    ''' set at once.
    ''' </summary>
    Public Class CCommonDeleteFlg

        Private myDeleteAll As String = ""

        ''' <summary>DeleteAll</summary>
        Public Property DeleteAll() As String
            Get
                Return myDeleteAll
            End Get
            Set(ByVal Value As String)
                myDeleteAll = Value
            End Set
        End Property


        Private myDeleteNo As String = ""

        ''' <summary>DeleteNo</summary>
        Public Property DeleteNo() As String
            Get
                Return myDeleteNo
            End Get
            Set(ByVal Value As String)
                myDeleteNo = Value
            End Set
        End Property

        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            ''''''''' オブジェクトの生成 '''''''''
        End Sub

        ''' <summary>オブジェクトのコピー</summary>
        Public Function Copy() As CCommonDeleteFlg
            Dim ret As CCommonDeleteFlg = New CCommonDeleteFlg()

            With ret
                .DeleteAll = DeleteAll
                .DeleteNo = DeleteNo
            End With
            Return ret
        End Function

        ''' <summary>オブジェクトの比較</summary>
        Public Overloads Function Equals(ByVal objInfo As CCommonDeleteFlg) As Boolean
            ' DeleteAll is compared first, then DeleteNo, using the same exact ordinal match as
            ' the other classes.
            With objInfo
                If DeleteAll.Equals(.DeleteAll) = False Then
                    Return False
                End If
                If DeleteNo.Equals(.DeleteNo) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
