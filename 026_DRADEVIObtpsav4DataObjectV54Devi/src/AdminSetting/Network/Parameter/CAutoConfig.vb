' Holds entries made of an index, a name and an enable flag, as strings that XmlSerializer
' persists under AutoConfig and AutoConfigList. The flag is stored as "True" or "False" text and
' read through the XmlIgnore IsEnable wrapper. CAutoConfigList is a typed CollectionBase whose
' Copy clones each entry and whose Equals compares entries pairwise in order.
Option Explicit On

Namespace AdminSetting.Network.Parameter

    <System.Xml.Serialization.XmlType(TypeName:="AutoConfig")> _
    Public Class CAutoConfig
        Private myIndex As String
        Private myName As String
        Private myEnable As String

        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal value As String)
                Me.myIndex = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal value As String)
                Me.myName = value
            End Set
        End Property

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Creates a new CAutoConfig instance. 
        ''' Default values:
        ''' Index = ""
        ''' Name = ""
        ''' Enable = False
        ''' </summary>
        Public Sub New()
            Me.myIndex = ""
            Me.myName = ""
            ' The literal "False" matches what CStr(False) produces, so IsEnable and Equals treat
            ' a new entry and one switched off through IsEnable alike.
            Me.myEnable = "False"
        End Sub

        ''' <summary>
        ''' Copies current CAutoConfig instance.
        ''' </summary>
        ''' <returns>New CAutoConfig instance</returns>
        Public Function Copy() As CAutoConfig
            Dim ItemCopy As New CAutoConfig
            With ItemCopy
                .Index = Me.Index
                .Name = Me.Name
                .Enable = Me.Enable
            End With
            Return ItemCopy
        End Function

        ''' <summary>
        ''' Compares all CAutoConfig property values between the current instance and the argument.
        ''' </summary>
        ''' <param name="objInfo">The object to be compared</param>
        ''' <returns>True/False</returns>
        Public Function Equals(ByVal objInfo As CAutoConfig) As Boolean
            ' Compares each field with ordinal, case-sensitive String.Equals, and the first
            ' difference returns False. A Nothing argument or field raises NullReferenceException.
            With objInfo
                If Not Me.Index.Equals(.Index) Then Return False
                If Not Me.Name.Equals(.Name) Then Return False
                If Not Me.Enable.Equals(.Enable) Then Return False
            End With
            Return True
        End Function

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True" or "False" in any case, and numeric text. An empty or other
                ' string, which the unchecked Enable setter or XML can supply, raises
                ' InvalidCastException.
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal value As Boolean)
                Me.myEnable = CStr(value)
            End Set
        End Property


    End Class

    <System.Xml.Serialization.XmlType(TypeName:="AutoConfigList")> _
    Public Class CAutoConfigList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' An index outside 0 to Count - 1 raises ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CAutoConfig
            Get
                Return CType(List(index), CAutoConfig)
            End Get
            Set(ByVal value As CAutoConfig)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the new position. CollectionBase rejects Nothing with ArgumentNullException.
        ''' </summary>
        Public Function Add(ByVal value As CAutoConfig) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains match by reference, because CAutoConfig's typed Equals does
        ''' not override Object.Equals.
        ''' </summary>
        Public Function IndexOf(ByVal value As CAutoConfig) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CAutoConfig)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CAutoConfig)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CAutoConfig) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Each entry is cloned, so edits to the copy never reach this list.
        ''' </summary>
        Public Function Copy() As CAutoConfigList
            Dim ListCopy As New CAutoConfigList
            For i As Integer = 0 To Me.Count - 1
                ListCopy.Add(Me.Item(i).Copy)
            Next
            Return ListCopy
        End Function

        ''' <summary>
        ''' Unequal lengths return False at once. Entries are then compared position by position, so
        ''' reordering makes lists unequal, and a Nothing entry raises NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAutoConfigList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next
            Return True
        End Function

    End Class


End Namespace
