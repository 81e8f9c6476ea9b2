' Holds five scan display settings as strings that all start empty. Copy assigns them to a new
' instance. Equals checks them in the same order and stops at the first ordinal mismatch. A new
' setting has to be added to both methods to be copied and compared.
Option Strict On
Option Explicit On


Namespace AdminSetting.Permanent.Parameter
    Public Class CScanDisplay
        ''' <summary>
        ''' All five fields start empty, so two fresh instances are equal and a copy of a fresh one
        ''' stays empty.
        ''' </summary>
        Private myDisplay As String = ""         ' 表示
        Private mySearchKey As String = ""         ' 検索キー
        Private myWellUse As String = ""         ' よく利用する宛先の表示方式
        Private myPage As String = ""         ' タッチパネルのスクリーン
        Private myAddressTypeDisplay As String = ""         ' 宛先タイプ別表示

        Public Property Display() As String

            Get
                Return (myDisplay)
            End Get
            Set(ByVal Value As String)
                myDisplay = Value
            End Set
        End Property

        Public Property SearchKey() As String

            Get
                Return (mySearchKey)
            End Get
            Set(ByVal Value As String)
                mySearchKey = Value
            End Set
        End Property

        Public Property WellUse() As String

            Get
                Return (myWellUse)
            End Get
            Set(ByVal Value As String)
                myWellUse = Value
            End Set
        End Property

        Public Property Page() As String
            Get
                Return (myPage)
            End Get
            Set(ByVal Value As String)
                myPage = Value
            End Set
        End Property

        Public Property AddressTypeDisplay() As String

            Get
                Return (myAddressTypeDisplay)
            End Get
            Set(ByVal Value As String)
                myAddressTypeDisplay = Value
            End Set
        End Property
        ''' <summary>
        ''' Assigning strings is a full copy because strings are immutable, so the new instance
        ''' shares nothing mutable with this one.
        ''' </summary>
        Public Function Copy() As CScanDisplay
            Dim objNew As New CScanDisplay      ' Create Instance


            With objNew
                ' Corresponding Detail Class definition( except U/L class ) copy  

                ' My Class members copy
                .Display = Me.Display
                .SearchKey = Me.SearchKey
                .WellUse = Me.WellUse
                .Page = Me.Page
                .AddressTypeDisplay = Me.AddressTypeDisplay
            End With

            Return (objNew)                         ' Return new object
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. A property of this instance set to Nothing also throws,
        ''' while a Nothing on the argument side only gives False. Example: Page "1" against "2"
        ''' fails on the fourth check, after Display, SearchKey and WellUse matched.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CScanDisplay) As Boolean
            With objInfo
                If (Me.Display.Equals(.Display) = False) Then Return (False)

                If (Me.SearchKey.Equals(.SearchKey) = False) Then Return (False)
                If (Me.WellUse.Equals(.WellUse) = False) Then Return (False)
                If (Me.Page.Equals(.Page) = False) Then Return (False)
                If (Me.AddressTypeDisplay.Equals(.AddressTypeDisplay) = False) Then Return (False)
            End With

            ' All same is True...
            Return (True)
        End Function
    End Class


End Namespace
