' Carries five plain string settings for a common GUI in the DataObjectV31.Device.Common XML
' namespace. Every field starts as an empty string rather than Nothing, so a new or partly
' deserialized object can be compared without null checks. Copy copies the strings across. Equals
' compares them pairwise with String.Equals, which is ordinal and case-sensitive, so "True" and
' "true" differ.
Namespace Common
    ''' <summary>
    ''' The XML namespace here is DataObjectV31.Device.Common, distinct from the
    ''' DataObjectV31.Device namespace of the parent types, so XML for this type must use it.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(namespace:="DataObjectV31.Device.Common")> _
Public Class CCommonCommonGUIFlg

#Region "Property"
        ''' <summary>
        ''' get or set UsingCommonGui element
        ''' </summary>
        Private myUsingCommonGui As String = ""
        Public Property UsingCommonGui() As String
            Get
                Return myUsingCommonGui
            End Get
            Set(ByVal value As String)
                myUsingCommonGui = value
            End Set
        End Property

        ''' <summary>
        ''' get or set ShowSaveCheck element
        ''' </summary>
        Private myShowSaveCheck As String = ""
        Public Property ShowSaveCheck() As String
            Get
                Return myShowSaveCheck
            End Get
            Set(ByVal value As String)
                myShowSaveCheck = value
            End Set
        End Property

        ''' <summary>
        ''' get or set UserChecked element
        ''' </summary>
        Private myUserChecked As String = ""
        Public Property UserChecked() As String
            Get
                Return myUserChecked
            End Get
            Set(ByVal value As String)
                myUserChecked = value
            End Set
        End Property

        ''' <summary>
        ''' get or set Title element
        ''' </summary>
        Private myTitle As String = ""
        Public Property Title() As String
            Get
                Return myTitle
            End Get
            Set(ByVal value As String)
                myTitle = value
            End Set
        End Property

        ''' <summary>
        ''' get or set Language element
        ''' </summary>
        Private myLanguage As String = ""
        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal value As String)
                myLanguage = value
            End Set
        End Property
#End Region

#Region "Methods"

        ''' <summary>
        ''' .NET strings are immutable, so assigning them shares no state that can be edited; the
        ''' copy is independent of this object.
        ''' </summary>
        Public Function Copy() As CCommonCommonGUIFlg
            Dim ret As CCommonCommonGUIFlg = New CCommonCommonGUIFlg
            With ret
                .UsingCommonGui = UsingCommonGui
                .ShowSaveCheck = ShowSaveCheck
                .UserChecked = UserChecked
                .Title = Title
                .Language = Language
            End With
            Return ret
        End Function

        '''------------------------------------------------------------------------------
        ''' <summary>
        '''     イコールメソッド.</summary>
        ''' <param name="objInfo">
        '''     比較対象の値オブジェクト</param>
        ''' <returns>
        '''     判定結果</returns>
        '''------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CCommonCommonGUIFlg) As Boolean

            ' The flags hold text, not Booleans, so the comparison is on exact spelling: "1"
            ' against "true" counts as different even if both mean on. A Nothing argument throws,
            ' and so does a property of this instance set to Nothing; a Nothing property on the
            ' argument only gives False.
            Dim Obj As CCommonCommonGUIFlg = objInfo

            If Not Me.UsingCommonGui.Equals(Obj.UsingCommonGui) Then
                Return False
            End If
            If Not Me.ShowSaveCheck.Equals(Obj.ShowSaveCheck) Then
                Return False
            End If
            If Not Me.UserChecked.Equals(Obj.UserChecked) Then
                Return False
            End If
            If Not Me.Title.Equals(Obj.Title) Then
                Return False
            End If
            If Not Me.Language.Equals(Obj.Language) Then
                Return False
            End If

            Return True
        End Function

#End Region

    End Class

End Namespace
