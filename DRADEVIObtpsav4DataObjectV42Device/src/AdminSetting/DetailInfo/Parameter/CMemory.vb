' Holds two strings, Installed and Capacity, both starting empty, with Copy and Equals over them;
' when serialized, the XML type name is Memory. Values are stored as given, with no parsing of the
' capacity text. Equals compares both ordinally and needs a non-Nothing argument and non-Nothing
' values on this instance, which the constructor's empty defaults provide until a caller assigns
' Nothing.
Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' ------【CMemory】-------------------------------------------------------
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute("Memory")> _
    Public Class CMemory
        Private myInstalled As String
        Private myCapacity As String

        Public Sub New()

            ' Empty rather than Nothing, so Equals can call Installed.Equals on a fresh instance.
            myInstalled = ""
            myCapacity = ""

        End Sub

#Region "Installed"
        ''' <summary>
        ''' Installed
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Installed() As String
            Get
                Return myInstalled
            End Get
            Set(ByVal Value As String)
                myInstalled = Value
            End Set
        End Property
#End Region

#Region "Capacity"
        ''' <summary>
        ''' Capacity
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Capacity() As String
            Get
                Return myCapacity
            End Get
            Set(ByVal Value As String)
                myCapacity = Value
            End Set
        End Property
#End Region

#Region "Copy"
        ''' <summary>
        ''' Item.メモリクラスをコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CMemory
            ' Both values are immutable strings, so sharing them with the copy keeps the two
            ' objects independent.
            Dim [myClass] As New CMemory
            With [myClass]
                .Installed = Me.Installed
                .Capacity = Me.Capacity
            End With
            Return [myClass]
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' Item.オブジェクト同値を行う
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>True：同値、False：非同値</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CMemory) As Boolean
            ' Returns False at the first of the two properties that differs; the comparison is
            ' case sensitive, so "x" and "X" differ.
            With objInfo
                If Not Me.Installed.Equals(.Installed) Then Return False
                If Not Me.Capacity.Equals(.Capacity) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
