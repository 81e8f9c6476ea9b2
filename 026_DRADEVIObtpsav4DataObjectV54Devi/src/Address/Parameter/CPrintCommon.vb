' Bundles the common print settings serialized as PrintCommon: copies, paper source and duplex
' mode as strings, plus output-tray and sort settings held as child objects. Copy and Equals walk
' the fields in the same order. They pass strings through directly and delegate the two children
' to the children's own Copy and Equals. This class has no SetDefault, so the constructor is the
' only place defaults are set.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common
Namespace Address.Parameter
    <System.Xml.Serialization.XmlType(TypeName:="PrintCommon")> Public Class CPrintCommon
        Private myCopies As String
        Private myPaperSource As String
        Private myOutputTrayInfo As COutputTrayInfo
        Private myDuplexMode As String
        Private mySort As CSort

        '********************Parameter Start******************************
        Public Property Copies() As String
            Get
                Return Me.myCopies
            End Get
            Set(ByVal Value As String)
                Me.myCopies = Value
            End Set
        End Property

        Public Property PaperSource() As String
            Get
                Return Me.myPaperSource
            End Get
            Set(ByVal Value As String)
                Me.myPaperSource = Value
            End Set
        End Property

        Public Property OutputTrayInfo() As COutputTrayInfo
            Get
                Return Me.myOutputTrayInfo
            End Get
            Set(ByVal Value As COutputTrayInfo)
                Me.myOutputTrayInfo = Value
            End Set
        End Property

        Public Property DuplexMode() As String
            Get
                Return Me.myDuplexMode
            End Get
            Set(ByVal Value As String)
                Me.myDuplexMode = Value
            End Set
        End Property

        Public Property Sort() As CSort
            Get
                Return Me.mySort
            End Get
            Set(ByVal Value As CSort)
                Me.mySort = Value
            End Set
        End Property
        '********************Parameter End********************************

        Public Sub New()
            ' Empty strings rather than Nothing keep Equals from throwing on a fresh object. The
            ' children are also created here so their methods can be called without checks.
            Me.myCopies = ""
            Me.myPaperSource = ""
            Me.myOutputTrayInfo = New COutputTrayInfo
            Me.myDuplexMode = ""
            Me.mySort = New CSort
        End Sub

        Public Function Copy() As CPrintCommon
            Dim objInfo As New CPrintCommon 'Return Value

            With objInfo
                ' Strings are immutable, so sharing them between the original and the copy is
                ' harmless. Only the two child objects go through their own Copy.
                .Copies = Me.Copies
                .PaperSource = Me.PaperSource
                .OutputTrayInfo = Me.OutputTrayInfo.Copy
                .DuplexMode = Me.DuplexMode
                .Sort = Me.Sort.Copy
            End With
            Return objInfo
        End Function

        Overloads Function Equals(ByVal objInfo As CPrintCommon) As Boolean
            Dim tmpPrintCommon As CPrintCommon = objInfo 'ʂ

            ' String.Equals here is ordinal and case-sensitive, so values that differ only in
            ' letter case count as different. The first mismatching field ends the comparison with
            ' False.
            If Me.Copies.Equals(tmpPrintCommon.Copies) = False Then Return False
            If Me.PaperSource.Equals(tmpPrintCommon.PaperSource) = False Then Return False
            If Me.OutputTrayInfo.Equals(tmpPrintCommon.OutputTrayInfo) = False Then Return False
            If Me.DuplexMode.Equals(tmpPrintCommon.DuplexMode) = False Then Return False
            If Me.Sort.Equals(tmpPrintCommon.Sort) = False Then Return False

            Return True
        End Function

    End Class
End Namespace
