' Turns a function code string into a list of single-character bits, where "1" means set, and
' exposes some of those bits as Boolean flags. Setting FunctionCode rebuilds the private bit list,
' and that includes the assignment made during XML deserialization and the one inside Copy, so the
' flags follow the current code. The list is stored reversed, so index 0 holds the last character
' of the string. WaitReboot is stored and compared but plays no part in the flags.
Namespace AdminInfo.EnableFunctionInfo
    <System.Xml.Serialization.XmlType(TypeName:="FunctionBitStatus")> _
    Public Class CFunctionBitStatus
#Region " Member "
        ''' <summary>
        ''' โค๊ดของ Function ที่ต้องการทราบ Bit set
        ''' </summary>
        ''' <remarks></remarks>
        Private myFunctionCode As String = ""
        ''' <summary>
        ''' โค๊ดของ Function ที่ต้องการทราบ Wait Reboot
        ''' </summary>
        ''' <remarks></remarks>
        Private myWaitReboot As String = ""
        ''' <summary>
        ''' Array ของ Bit ของ Fuction Code
        ''' </summary>
        ''' <remarks></remarks>
        Private myFuncBitList As ArrayList = New ArrayList()

        ''' <summary>
        ''' Each constant is a zero-based index into the reversed bit list, which means a position
        ''' counted from the right of FunctionCode. For example, bit 11 is the twelfth character
        ''' from the right.
        ''' </summary>
        Private Const FEK_IMAGE_BIT As Integer = 11
        Private Const FEK_SEARCHABLE_PDF_BIT As Integer = 5
        Private Const FEK_PDFA_BIT As Integer = 6
        Private Const FEK_LINEARIZED_PDF_BIT As Integer = 7
        Private Const FEK_LINEARIZED_PDF_VOIVEGUIDANCE As Integer = 8
        Private Const FEK_LINEARIZED_PDF_WEBBROWSER As Integer = 0
        Private Const FEK_LINEARIZED_HIGHIYEFFICIENT As Integer = 20
        Private Const FEK_LINEARIZED_EXTERNAL As Integer = 21
        Private Const FEK_LINEARIZED_OCR As Integer = 14


        ''' <summary>
        ''' Only Fuc_Enable is compared against. Any other character at a position, whether "0" or
        ''' something else, reads as not set.
        ''' </summary>
        Private Const Fuc_Disable As String = "0"
        Private Const Fuc_Enable As String = "1"
#End Region

#Region " Constructor "
        Public Sub New()

        End Sub
#End Region

#Region " Property "
        ''' <summary>
        ''' โค๊ดของ Function ที่ต้องการทราบ Bit set
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        ''' <remarks></remarks>
        Public Property FunctionCode() As String
            Get
                Return myFunctionCode
            End Get
            Set(ByVal Value As String)
                ' The bit list is rebuilt on every assignment, so it follows the current code.
                myFunctionCode = Value
                SetFuncBit(Value)
            End Set
        End Property
        ''' <summary>
        ''' โค๊ดของ Function ที่ต้องการทราบ  Wait Reboot
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        ''' <remarks></remarks>
        Public Property WaitReboot() As String
            Get
                Return myWaitReboot
            End Get
            Set(ByVal Value As String)
                myWaitReboot = Value
            End Set
        End Property

#End Region

#Region " Method "
        Public Function Copy() As CFunctionBitStatus
            Dim objworkInfo As New CFunctionBitStatus

            With objworkInfo
                ' Going through the FunctionCode setter makes the clone build its own bit list
                ' instead of sharing this one.
                .FunctionCode = FunctionCode
                .WaitReboot = WaitReboot
            End With

            Return objworkInfo
        End Function
        Public Function Equals(ByVal objInfo As CFunctionBitStatus) As Boolean

            ' objInfo must not be Nothing, and both strings here must be non-Nothing. The bit list
            ' is not compared because it is derived from FunctionCode.
            With objInfo
                If Not FunctionCode.Equals(.FunctionCode) Then Return False
                If Not WaitReboot.Equals(.WaitReboot) Then Return False
            End With

            Return True

        End Function
        ''' <summary>
        ''' Fills myFuncBitList with one-character strings taken from the right-hand end of sSource.
        ''' The list is private, so it is not serialized and is only ever rebuilt from FunctionCode.
        ''' </summary>
        Private Sub SetFuncBit(ByVal sSource As String)


            ' A Nothing or empty value returns after the list is cleared, so no bit reads as
            ' set.
            If myFuncBitList IsNot Nothing Then myFuncBitList.Clear()
            If sSource Is Nothing Then Return
            If sSource.Length = 0 Then Return

            ' Makes sure a list exists to fill if the field is Nothing.
            If myFuncBitList Is Nothing Then
                myFuncBitList = New ArrayList()
            End If

            ' The loop walks the string from its last character to its first. For "1010" the list
            ' becomes "0","1","0","1", so index 1 holds the second character from the right.
            Dim idx As Integer = sSource.Length - 1

            For ipos As Integer = 0 To sSource.Length - 1
                myFuncBitList.Add(sSource.Substring(idx, 1))
                idx = idx - 1
            Next


        End Sub

        ''' <summary>
        ''' XmlIgnore keeps these derived flags out of the XML. They are recomputed from
        ''' FunctionCode once it is deserialized.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsFEK() As Boolean
            Get
                ' A code shorter than eleven characters returns False at the Count check. A code
                ' of exactly eleven characters passes that check, reading index 11 then throws,
                ' and the Catch turns that into False. FunctionCode therefore needs at least
                ' twelve characters: for example "100000000000", whose first character is "1",
                ' reads True.
                Try
                    If myFuncBitList Is Nothing Then Return False
                    If myFuncBitList.Count < FEK_IMAGE_BIT Then Return False
                    If myFuncBitList.Item(FEK_IMAGE_BIT).ToString = Fuc_Enable Then Return True
                Catch ex As Exception
                    Return False
                End Try
                Return False
            End Get
        End Property
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsSEARCHABLE_PDF() As Boolean
            Get
                ' Follows the same pattern with index 5. A code of six or more characters is
                ' needed, and the sixth character from the right decides the result.
                Try
                    If myFuncBitList Is Nothing Then Return False
                    If myFuncBitList.Count < FEK_SEARCHABLE_PDF_BIT Then Return False
                    If myFuncBitList.Item(FEK_SEARCHABLE_PDF_BIT).ToString = Fuc_Enable Then Return True
                Catch ex As Exception
                    Return False
                End Try
                Return False
            End Get
        End Property
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsPdf_A() As Boolean
            Get
                Try
                    If myFuncBitList Is Nothing Then Return False
                    If myFuncBitList.Count < FEK_PDFA_BIT Then Return False
                    If myFuncBitList.Item(FEK_PDFA_BIT).ToString = Fuc_Enable Then Return True
                Catch ex As Exception
                    Return False
                End Try
                Return False
            End Get
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsLinearized_Pdf() As Boolean
            Get
                Try
                    If myFuncBitList Is Nothing Then Return False
                    If myFuncBitList.Count < FEK_LINEARIZED_PDF_BIT Then Return False
                    If myFuncBitList.Item(FEK_LINEARIZED_PDF_BIT).ToString = Fuc_Enable Then Return True
                Catch ex As Exception
                    Return False
                End Try
                Return False
            End Get
        End Property
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsWebBrowser() As Boolean
            Get
                ' With index 0 the Count check can never fail, so an empty list reaches Item(0)
                ' and the resulting exception is what returns False. Otherwise this reads the last
                ' character of FunctionCode.
                Try
                    If myFuncBitList Is Nothing Then Return False
                    If myFuncBitList.Count < FEK_LINEARIZED_PDF_WEBBROWSER Then Return False
                    If myFuncBitList.Item(FEK_LINEARIZED_PDF_WEBBROWSER).ToString = Fuc_Enable Then Return True
                Catch ex As Exception
                    Return False
                End Try
                Return False
            End Get
        End Property
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsVoiceGuidance() As Boolean
            Get
                Try
                    If myFuncBitList Is Nothing Then Return False
                    If myFuncBitList.Count < FEK_LINEARIZED_PDF_VOIVEGUIDANCE Then Return False
                    If myFuncBitList.Item(FEK_LINEARIZED_PDF_VOIVEGUIDANCE).ToString = Fuc_Enable Then Return True
                Catch ex As Exception
                    Return False
                End Try
                Return False
            End Get
        End Property
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsExternal() As Boolean
            Get
                ' Needs a FunctionCode of at least 22 characters, because index 21 is the 22nd
                ' character from the right.
                Try
                    If myFuncBitList Is Nothing Then Return False
                    If myFuncBitList.Count < FEK_LINEARIZED_EXTERNAL Then Return False
                    If myFuncBitList.Item(FEK_LINEARIZED_EXTERNAL).ToString = Fuc_Enable Then Return True
                Catch ex As Exception
                    Return False
                End Try
                Return False
            End Get
        End Property
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsHighiyEfficient() As Boolean
            Get
                Try
                    If myFuncBitList Is Nothing Then Return False
                    If myFuncBitList.Count < FEK_LINEARIZED_HIGHIYEFFICIENT Then Return False
                    If myFuncBitList.Item(FEK_LINEARIZED_HIGHIYEFFICIENT).ToString = Fuc_Enable Then Return True
                Catch ex As Exception
                    Return False
                End Try
                Return False
            End Get
        End Property
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsOcr() As Boolean
            Get
                ' Reads index 14, the fifteenth character from the right. Shorter codes return
                ' False, either at the Count check or through the Catch.
                Try
                    If myFuncBitList Is Nothing Then Return False
                    If myFuncBitList.Count < FEK_LINEARIZED_OCR Then Return False
                    If myFuncBitList.Item(FEK_LINEARIZED_OCR).ToString = Fuc_Enable Then Return True
                Catch ex As Exception
                    Return False
                End Try
                Return False
            End Get
        End Property
#End Region
    End Class
End Namespace
