Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter

    Public Class CMultiLinesFunction
        ''' <summary>
        ''' There is no XmlType attribute, so XmlSerializer uses the class name as the type name.
        ''' </summary>
        Private myPcFaxSetting As String
        Private myNumberDisplay As String
        Private myNumberDisplay3 As String
        Private myNumberDisplay4 As String
        Private myNameDisplay As String

        Public Property PcFaxSetting() As String
            Get
                Return Me.myPcFaxSetting
            End Get
            Set(ByVal Value As String)
                Me.myPcFaxSetting = Value
            End Set
        End Property
        Public Property NumberDisplay() As String
            Get
                Return Me.myNumberDisplay
            End Get
            Set(ByVal Value As String)
                Me.myNumberDisplay = Value
            End Set
        End Property
        Public Property NumberDisplay3() As String
            Get
                Return Me.myNumberDisplay3
            End Get
            Set(ByVal Value As String)
                Me.myNumberDisplay3 = Value
            End Set
        End Property
        Public Property NumberDisplay4() As String
            Get
                Return Me.myNumberDisplay4
            End Get
            Set(ByVal Value As String)
                Me.myNumberDisplay4 = Value
            End Set
        End Property


        Public Property NameDisplay() As String
            Get
                Return Me.myNameDisplay
            End Get
            Set(ByVal Value As String)
                Me.myNameDisplay = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            Me.myPcFaxSetting = "None"
            ' CStr(False).ToLower gives "false". The NumberDisplay fields start in that lower-case
            ' form.
            Me.myNumberDisplay = CStr(False).ToLower()
            Me.myNumberDisplay3 = CStr(False).ToLower()
            Me.myNumberDisplay4 = CStr(False).ToLower()
            Me.myNameDisplay = ""

        End Sub

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        Public Function Copy() As CMultiLinesFunction
            Dim sendObj As New CMultiLinesFunction
            With sendObj
                ' Values are copied with their original case. Equals ignores case on four of these
                ' fields anyway.
                .PcFaxSetting = Me.PcFaxSetting
                .NumberDisplay = Me.NumberDisplay
                .NumberDisplay3 = Me.NumberDisplay3
                .NumberDisplay4 = Me.NumberDisplay4
                .NameDisplay = Me.NameDisplay
            End With
            Return sendObj
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMultiLinesFunction) As Boolean
            With objInfo
                ' objInfo and all five strings must not be Nothing. Only PcFaxSetting is compared
                ' case-sensitively. The rest ignore case, so "False" equals "false".
                If Not Me.PcFaxSetting.Equals(.PcFaxSetting) Then Return False
                If Not Me.NumberDisplay.ToLower().Equals(.NumberDisplay.ToLower()) Then Return False
                If Not Me.NumberDisplay3.ToLower().Equals(.NumberDisplay3.ToLower()) Then Return False
                If Not Me.NumberDisplay4.ToLower().Equals(.NumberDisplay4.ToLower()) Then Return False
                If Not Me.NameDisplay.ToLower().Equals(.NameDisplay.ToLower()) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
