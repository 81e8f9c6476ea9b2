Option Explicit On
Option Strict On

Namespace AdminSetting.Network.Parameter
    ''' <summary>
    ''' The print function switch together with its SMB printer list.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Typename:="PrintFunction")> _
    Public Class CPrintFunction

#Region " Variables "
        ''' <summary>
        ''' Starts as the text "False", which IsEnable reads through CBool.
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' Created up front so Copy and Equals can call into it. A Nothing list makes both of them
        ''' throw.
        ''' </summary>
        Private mySmbPrinterList As New CSmbPrinterList
#End Region


        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary> SmbPrinterList object </summary>
        ''' <typeparam name="CSmbPrinterList"></typeparam>
        ''' <returns>CSmbPrinterList object</returns>
        ''' <remarks>CSmbPrinterList</remarks>
        Public Property SmbPrinterList() As CSmbPrinterList
            Get
                Return mySmbPrinterList
            End Get
            Set(ByVal Value As CSmbPrinterList)
                mySmbPrinterList = Value
            End Set
        End Property
        ''' <summary> Create this Instance (Constracta) </summary>
        Public Sub New()
        End Sub
        ''' <summary> Copy this Instance (DeepCopy) </summary>
        ''' <returns>Copied Instance</returns>
        Public Function Copy() As CPrintFunction
            Dim objPrintFunction As New CPrintFunction
            With objPrintFunction
                .Enable = Me.Enable
                ' The list is copied, not shared.
                .SmbPrinterList = Me.SmbPrinterList.Copy()
            End With
            Return objPrintFunction
        End Function

        ''' <summary> Equals Properties of this and target Properties. </summary>
        ''' <param name="objInfo">target PrintFunction object</param>
        ''' <returns>True - equals, False - not equals</returns>
        Public Overloads Function Equals(ByVal objInfo As CPrintFunction) As Boolean
            ' objInfo must not be Nothing.
            With objInfo
                If Not (Me.Enable.Equals(.Enable)) Then Return False
                If Not (Me.SmbPrinterList.Equals(.SmbPrinterList)) Then Return False

                Return True
            End With
        End Function

        ''' <summary>
        ''' Not serialized. CBool reads "True" or "False" in any case and throws
        ''' InvalidCastException on text it cannot read, such as "". The setter always writes "True"
        ''' or "False".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
         Public Property IsEnable() As Boolean
            Get
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property

    End Class
End Namespace
