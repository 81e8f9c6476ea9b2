' Records, as strings, which function is assigned to each of four keys, plus an application id for
' each key number. The keys start from the constants listed here and the ids start empty. Copy
' assigns all eight strings to a new instance. The typed Equals compares keys before ids and
' returns False at the first mismatch. XmlType makes XmlSerializer use the name ApplicationKey for
' this class.
Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' デバイスに設定されているAppKey1〜4のデータクラス
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="ApplicationKey")> _
    Public Class CApplicationKey
        ''' <summary>
        ''' These are the known values for Key1 to Key4. Nothing in this class checks a key against
        ''' the list, so a setter stores any text. Equals compares exact spellings, so "copy"
        ''' differs from ApplicationKey_Copy.
        ''' </summary>
        Public Const ApplicationKey_Copy As String = "Copy"
        Public Const ApplicationKey_FaxScan As String = "FaxScan"
        Public Const ApplicationKey_Fax As String = "Fax"
        Public Const ApplicationKey_Box As String = "Box"
        Public Const ApplicationKey_ImageDealer As String = "ImageDealer"
        Public Const ApplicationKey_Menu As String = "Menu"
        Public Const ApplicationKey_Browser As String = "Browser"
        Public Const ApplicationKey_OpenApiApplication As String = "OpenApiApplication"
        Public Const ApplicationKey_TenKey As String = "TenKey"
        Public Const ApplicationKey_EnlargeDisplay As String = "EnlargeDisplay"
        Public Const ApplicationKey_Help As String = "Help"
        Public Const ApplicationKey_VoiceGuidance As String = "VoiceGuidance"
        Public Const ApplicationKey_Menu2 As String = "Menu2"
        Public Const ApplicationKey_AccessKey As String = "AccessKey"
        Public Const ApplicationKey_OpenapiAppliAndIws As String = "OpenapiAppliAndIws"
        Public Const ApplicationKey_UbiquitousPrint As String = "UbiquitousPrint"
        Public Const ApplicationKey_Interrupt As String = "Interrupt"
        Public Const ApplicationKey_Preview As String = "Preview"
        Public Const ApplicationKey_SlideMenu As String = "SlideMenu"
        Public Const ApplicationKey_DisplayZoomFunction As String = "DisplayZoomFunction"


        ''' <summary>
        ''' The defaults put Copy, FaxScan, Box and Interrupt in keys 1 to 4. A newly constructed
        ''' object starts from these, and so does one deserialized by XmlSerializer whose XML omits
        ''' a key.
        ''' </summary>
        Private myKey1 As String = ApplicationKey_Copy
        ''' <summary>
        ''' AppKey1で割り当てられているID
        ''' </summary>
        Public Property Key1() As String
            Get
                Return Me.myKey1
            End Get
            Set(ByVal Value As String)
                Me.myKey1 = Value
            End Set
        End Property

        Private myKey2 As String = ApplicationKey_FaxScan
        ''' <summary>
        ''' AppKey2で割り当てられているID
        ''' </summary>
        Public Property Key2() As String
            Get
                Return Me.myKey2
            End Get
            Set(ByVal Value As String)
                Me.myKey2 = Value
            End Set
        End Property

        Private myKey3 As String = ApplicationKey_Box
        ''' <summary>
        ''' AppKey3で割り当てられているID
        ''' </summary>
        Public Property Key3() As String
            Get
                Return Me.myKey3
            End Get
            Set(ByVal Value As String)
                Me.myKey3 = Value
            End Set
        End Property

        Private myKey4 As String = ApplicationKey_Interrupt
        ''' <summary>
        ''' AppKey4で割り当てられているID
        ''' </summary>
        Public Property Key4() As String
            Get
                Return Me.myKey4
            End Get
            Set(ByVal Value As String)
                Me.myKey4 = Value
            End Set
        End Property

        ''' <summary>
        ''' An id is kept per key number, independent of what that key currently holds. Copy and
        ''' Equals treat it the same way, so an id left behind after its key is reassigned still
        ''' makes two otherwise equal objects compare unequal.
        ''' </summary>
        Private myApplicationId1 As String = ""
        ''' <summary>
        ''' AppKey1にOpen Applicationを割り当てたときのApplicationId
        ''' </summary>
        Public Property ApplicationId1() As String
            Get
                Return Me.myApplicationId1
            End Get
            Set(ByVal Value As String)
                Me.myApplicationId1 = Value
            End Set
        End Property

        Private myApplicationId2 As String = ""
        ''' <summary>
        ''' AppKey2にOpen Applicationを割り当てたときのApplicationId
        ''' </summary>
        Public Property ApplicationId2() As String
            Get
                Return Me.myApplicationId2
            End Get
            Set(ByVal Value As String)
                Me.myApplicationId2 = Value
            End Set
        End Property

        Private myApplicationId3 As String = ""
        ''' <summary>
        ''' AppKey3にOpen Applicationを割り当てたときのApplicationId
        ''' </summary>
        Public Property ApplicationId3() As String
            Get
                Return Me.myApplicationId3
            End Get
            Set(ByVal Value As String)
                Me.myApplicationId3 = Value
            End Set
        End Property

        Private myApplicationId4 As String = ""
        ''' <summary>
        ''' AppKey4にOpen Applicationを割り当てたときのApplicationId
        ''' </summary>
        Public Property ApplicationId4() As String
            Get
                Return Me.myApplicationId4
            End Get
            Set(ByVal Value As String)
                Me.myApplicationId4 = Value
            End Set
        End Property

#Region "コンストラクタ"
        ''' <summary>
        ''' The body is empty because every field initializer has already set its default.
        ''' </summary>
        Public Sub New()
            ' nothing.
        End Sub
#End Region

#Region "コピーメソッド"
        ''' <summary>
        ''' All members are strings, so assigning them directly gives an independent object. Later
        ''' setter calls on either object do not affect the other.
        ''' </summary>
        Public Function Copy() As CApplicationKey
            Dim objReturn As New CApplicationKey

            With objReturn

                .Key1 = Me.Key1
                .Key2 = Me.Key2
                .Key3 = Me.Key3
                .Key4 = Me.Key4
                .ApplicationId1 = Me.ApplicationId1
                .ApplicationId2 = Me.ApplicationId2
                .ApplicationId3 = Me.ApplicationId3
                .ApplicationId4 = Me.ApplicationId4

            End With

            Return objReturn
        End Function
#End Region


#Region "比較メソッド"
        ''' <summary>
        ''' Runs eight ordinal comparisons, Key1 to Key4 and then ApplicationId1 to ApplicationId4.
        ''' A Nothing argument, or a Nothing member on this side, throws NullReferenceException. A
        ''' Nothing member only on the argument's side makes String.Equals return False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CApplicationKey) As Boolean

            With objInfo

                If Me.Key1.Equals(.Key1) = False Then Return False
                If Me.Key2.Equals(.Key2) = False Then Return False
                If Me.Key3.Equals(.Key3) = False Then Return False
                If Me.Key4.Equals(.Key4) = False Then Return False
                If Me.ApplicationId1.Equals(.ApplicationId1) = False Then Return False
                If Me.ApplicationId2.Equals(.ApplicationId2) = False Then Return False
                If Me.ApplicationId3.Equals(.ApplicationId3) = False Then Return False
                If Me.ApplicationId4.Equals(.ApplicationId4) = False Then Return False

            End With

            Return True
        End Function

#End Region

    End Class

End Namespace
