' Keeps editable options built around a password choice and a code-page choice, each as an
' independent property with no logic. A new instance starts with RdoPasswordComboBox and
' CodePageDefault True and their alternatives False. CSettingData creates one instance as its
' LdfSetting.
Namespace Data.Info.Parameter
    ''' <summary>
    ''' Nothing in the class ensures that only one password option or one code-page option is True.
    ''' A caller that switches the choice must clear the other flags itself, or both will read True.
    ''' </summary>
    Friend Class CLdfSetting
        Friend Property Edit() As Boolean
            Get
                Return myEdit
            End Get
            Set(ByVal value As Boolean)
                myEdit = value
            End Set
        End Property
        ''' <summary>
        ''' CmbItem01, CmbItem03 and CmbItem04 are plain strings that start as Nothing and are
        ''' stored without any check.
        ''' </summary>
        Friend Property CmbItem01() As String
            Get
                Return myCmbItem01
            End Get
            Set(ByVal value As String)
                myCmbItem01 = value
            End Set
        End Property
        ''' <summary>
        ''' ChkPassword starts False and is stored apart from the two RdoPassword flags; setting one
        ''' of them never changes the others.
        ''' </summary>
        Friend Property ChkPassword() As Boolean
            Get
                Return myChkPassword
            End Get
            Set(ByVal value As Boolean)
                myChkPassword = value
            End Set
        End Property
        Friend Property RdoPasswordComboBox() As Boolean
            Get
                Return myRdoPasswordComboBox
            End Get
            Set(ByVal value As Boolean)
                myRdoPasswordComboBox = value
            End Set
        End Property
        Friend Property CmbPassword() As String
            Get
                Return myCmbPassword
            End Get
            Set(ByVal value As String)
                myCmbPassword = value
            End Set
        End Property
        Friend Property RdoPasswordTextBox() As Boolean
            Get
                Return myRdoPasswordTextBox
            End Get
            Set(ByVal value As Boolean)
                myRdoPasswordTextBox = value
            End Set
        End Property
        ''' <summary>
        ''' TxtPassWord is held as an ordinary String field that starts as Nothing. It is kept
        ''' alongside CmbPassword, so changing one does not clear the other.
        ''' </summary>
        Friend Property TxtPassWord() As String
            Get
                Return myTxtPassWord
            End Get
            Set(ByVal value As String)
                myTxtPassWord = value
            End Set
        End Property
        Friend Property CmbItem03() As String
            Get
                Return myCmbItem03
            End Get
            Set(ByVal value As String)
                myCmbItem03 = value
            End Set
        End Property
        Friend Property CmbItem04() As String
            Get
                Return myCmbItem04
            End Get
            Set(ByVal value As String)
                myCmbItem04 = value
            End Set
        End Property

        ''' <summary>
        ''' The three code-page flags start False, True and False. A fresh instance therefore has
        ''' CodePageDefault as its only True code-page flag.
        ''' </summary>
        Friend Property CodePageUtf8() As Boolean
            Get
                Return myCodePageUtf8
            End Get
            Set(ByVal value As Boolean)
                myCodePageUtf8 = value
            End Set
        End Property

        Friend Property CodePageDefault() As Boolean
            Get
                Return myCodePageDefault
            End Get
            Set(ByVal value As Boolean)
                myCodePageDefault = value
            End Set
        End Property

        ''' <summary>
        ''' Each code-page option keeps its own code and name pair, so switching flags does not lose
        ''' the values stored for the other option. Codes start at 0 and names start as Nothing.
        ''' </summary>
        Friend Property CodePageDefaultCode() As Integer
            Get
                Return myCodePageDefaultCode
            End Get
            Set(ByVal value As Integer)
                myCodePageDefaultCode = value
            End Set
        End Property

        Friend Property CodePageDefaultName() As String
            Get
                Return myCodePageDefaultName
            End Get
            Set(ByVal value As String)
                myCodePageDefaultName = value
            End Set
        End Property

        Friend Property CodePageManual() As Boolean
            Get
                Return myCodePageManual
            End Get
            Set(ByVal value As Boolean)
                myCodePageManual = value
            End Set
        End Property

        Friend Property CodePageManualCode() As Integer
            Get
                Return myCodePageManualCode
            End Get
            Set(ByVal value As Integer)
                myCodePageManualCode = value
            End Set
        End Property

        Friend Property CodePageManualName() As String
            Get
                Return myCodePageManualName
            End Get
            Set(ByVal value As String)
                myCodePageManualName = value
            End Set
        End Property

        Private myEdit As Boolean
        Private myCmbItem01 As String
        Private myChkPassword As Boolean = False
        Private myRdoPasswordComboBox As Boolean = True
        Private myCmbPassword As String
        Private myRdoPasswordTextBox As Boolean
        Private myTxtPassWord As String
        Private myCmbItem03 As String
        Private myCmbItem04 As String

        Private myCodePageUtf8 As Boolean = False

        Private myCodePageDefault As Boolean = True
        Private myCodePageDefaultCode As Integer

        Private myCodePageDefaultName As String

        Private myCodePageManual As Boolean = False
        Private myCodePageManualCode As Integer
        Private myCodePageManualName As String

    End Class
End Namespace
