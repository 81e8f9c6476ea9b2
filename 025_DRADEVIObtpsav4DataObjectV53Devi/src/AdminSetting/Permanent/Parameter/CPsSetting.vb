' Stores five PostScript printing settings as strings that all start empty. Copy assigns each
' string to a new instance, which is enough because strings are immutable. Equals checks the same
' five strings in the same order and returns False at the first ordinal mismatch. A member added
' to the class has to be added to both methods too, or it will be lost on copy and ignored on
' comparison.
Option Strict On
Option Explicit On

Namespace AdminSetting.Permanent.Parameter
    Public Class CPsSetting
        Public Function Copy() As CPsSetting
            Dim objNew As New CPsSetting      ' Create Instance 

            With objNew
                ' Corresponding Detail Class definition( except U/L class ) copy  

                ' My Class members copy 
                .ColorPrint = Me.ColorPrint
                .PageOrder = Me.PageOrder
                .PsErrorPrint = Me.PsErrorPrint
                .PrintCoverPage = Me.PrintCoverPage
                .CourierSubstitution = Me.CourierSubstitution
            End With

            Return (objNew)                         ' Return new object
        End Function

        ''' <summary>
        ''' objInfo must be non-Nothing. If one of this instance's properties was set to Nothing,
        ''' Equals throws NullReferenceException, whereas a Nothing on the argument side only yields
        ''' False. Example: ColorPrint "On" against "ON" returns False at the first check.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPsSetting) As Boolean
            With objInfo
                If (Me.ColorPrint.Equals(.ColorPrint) = False) Then Return (False)
                If (Me.PageOrder.Equals(.PageOrder) = False) Then Return (False)
                If (Me.PsErrorPrint.Equals(.PsErrorPrint) = False) Then Return (False)
                If (Me.PrintCoverPage.Equals(.PrintCoverPage) = False) Then Return (False)
                If (Me.CourierSubstitution.Equals(.CourierSubstitution) = False) Then Return (False)
            End With

            ' All same is True...
            Return (True)
        End Function

        ''' <summary>
        ''' Every field defaults to the empty string, so two fresh instances compare equal, and so
        ''' does a copy of a fresh one.
        ''' </summary>
        Private myColorPrint As String = ""
        ' カラー印刷->PSプリンターに対応
        Private myPageOrder As String = ""
        ' ページオーダー
        Private myPsErrorPrint As String = ""
        ' PSスクリプトエラーPDL印刷
        Private myPrintCoverPage As String = ""
        ' 表紙印刷
        Private myCourierSubstitution As String = ""
        ' Courier代替
        Public Property ColorPrint() As String

            Get
                Return (myColorPrint)
            End Get
            Set(ByVal Value As String)
                myColorPrint = Value
            End Set
        End Property

        Public Property PageOrder() As String

            Get
                Return (myPageOrder)
            End Get
            Set(ByVal Value As String)
                myPageOrder = Value
            End Set
        End Property

        Public Property PsErrorPrint() As String

            Get
                Return (myPsErrorPrint)
            End Get
            Set(ByVal Value As String)
                myPsErrorPrint = Value
            End Set
        End Property

        Public Property PrintCoverPage() As String

            Get
                Return (myPrintCoverPage)
            End Get
            Set(ByVal Value As String)
                myPrintCoverPage = Value
            End Set
        End Property

        Public Property CourierSubstitution() As String

            Get
                Return (myCourierSubstitution)
            End Get
            Set(ByVal Value As String)
                myCourierSubstitution = Value
            End Set
        End Property
    End Class
End Namespace
