' Tracks which device functions are enabled, for exchange as XML, and decodes a function code
' string into feature flags. CFunctionStatusList is an ordered, typed collection of
' CFunctionStatus entries, each pairing a code with one of the Status_ texts. CFunctionBitStatus
' works differently: assigning FunctionCode runs SetFuncBit, which stores the characters in
' reverse order in myFuncBitList. Each Is property then reads one position of that list as a flag
' that is on when it holds "1". Copy and Equals on all three types build field-by-field duplicates
' and comparisons instead of working with references.
Namespace AdminInfo.EnableFunctionInfo
    <System.Xml.Serialization.XmlType(TypeName:="FunctionStatusList")> Public Class CFunctionStatusList
        Inherits System.Collections.CollectionBase

        Public Sub New()
            MyBase.New()
        End Sub


        ''' <summary>
        ''' Casts the stored Object back to CFunctionStatus; an index outside 0 to Count-1 raises
        ''' ArgumentOutOfRangeException from the underlying list.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CFunctionStatus
            Get
                Return CType(Me.List(index), CFunctionStatus)
            End Get
            Set(ByVal Value As CFunctionStatus)
                Me.List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the zero-based slot the entry was appended at, for example 0 for the first Add;
        ''' CollectionBase validation rejects Nothing with ArgumentNullException.
        ''' </summary>
        Public Function Add(ByVal value As CFunctionStatus) As Integer
            Return (Me.List.Add(value))
        End Function

        ''' <summary>
        ''' Lookup runs through the inner list's Object.Equals, which CFunctionStatus does not
        ''' override, so IndexOf, Remove and Contains match the same instance, not an entry with
        ''' equal code and status.
        ''' </summary>
        Public Function IndexOf(ByVal value As CFunctionStatus) As Integer
            Return (Me.List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CFunctionStatus)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' CollectionBase raises ArgumentException when the instance is not in the list, instead of
        ''' ignoring it.
        ''' </summary>
        Public Sub Remove(ByVal value As CFunctionStatus)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CFunctionStatus) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' Deep copy: each element goes through CFunctionStatus.Copy, so editing the copy's entries
        ''' leaves this list as it was. An empty list gives an empty copy.
        ''' </summary>
        Public Function Copy() As CFunctionStatusList
            Dim obj As New CFunctionStatusList
            For iLoop As Integer = 0 To Me.Count - 1
                obj.Add(Item(iLoop).Copy)
            Next
            Return obj
        End Function

        ''' <summary>
        ''' Compares position by position, so two lists with the same entries in different orders
        ''' are unequal. Each element check uses CFunctionStatus.Equals.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CFunctionStatusList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For iLoop As Integer = 0 To Me.Count - 1
                If objInfo.Item(iLoop).Equals(Me.Item(iLoop)) = False Then Return False
            Next
            Return True
        End Function
    End Class

    <System.Xml.Serialization.XmlType(TypeName:="FunctionStatus")> Public Class CFunctionStatus
        ''' <summary>
        ''' These are the expected Status texts, but the property accepts any string, and IsEnable
        ''' looks only for Status_Enable.
        ''' </summary>
        Public Const Status_WaitReboot As String = "WaitReboot"
        Public Const Status_Enable As String = "Enable"
        Public Const Status_Disable As String = "Disable"
        Public Const Status_NotSupported As String = "NotSupported"
        Public Const Status_Unidentifed As String = "Unidentifed"

        Public Const FunctionCode_FEK1 As String = "LK-101"
        Public Const FunctionCode_FEK2 As String = "LK-102"
        Public Const FunctionCode_FEK3 As String = "LK-103"

        Public Property FunctionCode() As String
            Get
                Return myFunctionCode
            End Get
            Set(ByVal value As String)
                myFunctionCode = value
            End Set
        End Property
        Private myFunctionCode As String

        Public Property Status() As String
            Get
                Return myStatus
            End Get
            Set(ByVal value As String)
                myStatus = value
            End Set
        End Property
        Private myStatus As String

        ''' <summary>
        ''' Starts with an empty code and Status_Unidentifed, so Equals and IsEnable work on a fresh
        ''' instance.
        ''' </summary>
        Public Sub New()
            myFunctionCode = ""
            myStatus = Status_Unidentifed
        End Sub

        Public Function Copy() As CFunctionStatus
            Dim objInfo As New CFunctionStatus
            With objInfo
                .FunctionCode = FunctionCode
                .Status = Status
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, and this instance's FunctionCode and Status must not be
        ''' Nothing, because String.Equals is called on them. The comparison is ordinal, so "enable"
        ''' does not equal "Enable".
        ''' </summary>
        Public Function Equals(ByVal objInfo As CFunctionStatus) As Boolean
            With objInfo
                If FunctionCode.Equals(.FunctionCode) = False Then Return False
                If Status.Equals(.Status) = False Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' True only when Status is exactly "Enable", with case mattering. WaitReboot, Disable and
        ''' any other text give False.
        ''' </summary>
        Public ReadOnly Property IsEnable() As Boolean
            Get
                If Status Is Nothing Then Return False

                If Status_Enable.Equals(Status) Then
                    Return True
                End If

                Return False
            End Get
        End Property

    End Class

    <System.Xml.Serialization.XmlType(TypeName:="FunctionBitStatus")> Public Class CFunctionBitStatus
        ''' <summary>
        ''' The setter also rebuilds myFuncBitList, so the Is flags follow the latest non-empty
        ''' code. Assigning Nothing or "" returns early in SetFuncBit and keeps the previous flags.
        ''' </summary>
        Public Property FunctionCode() As String
            Get
                Return myFunctionCode
            End Get
            Set(ByVal value As String)
                myFunctionCode = value
                SetFuncBit(value)
            End Set
        End Property
        Private myFunctionCode As String

        Public Property WaitReboot() As String
            Get
                Return myWaitReboot
            End Get
            Set(ByVal value As String)
                myWaitReboot = value
            End Set
        End Property
        Private myWaitReboot As String

        ''' <summary>
        ''' Holds one single-character string per character of FunctionCode, in reverse order, so
        ''' element 0 is the last character of the code.
        ''' </summary>
        Private myFuncBitList As System.Collections.ArrayList
        ''' <summary>
        ''' Each FEK_ constant is an index into myFuncBitList, so it counts characters from the
        ''' right-hand end of FunctionCode, starting at 0.
        ''' </summary>
        Private Const FEK_IMAGE_BIT As Integer = 11

        Private Const FEK_SEARCHABLE_PDF_BIT = 5

        Private Const FEK_PDFA_BIT As Integer = 6

        Private Const FEK_LINEARIZED_PDF_BIT As Integer = 7
        Private Const FEK_LINEARIZED_PDF_VOIVEGUIDANCE As Integer = 8
        Private Const FEK_LINEARIZED_PDF_WEBBROWSER As Integer = 0
        Private Const FEK_LINEARIZED_HIGHIYEFFICIENT As Integer = 20
        Private Const FEK_LINEARIZED_EXTERNAL As Integer = 21
        Private Const FEK_LINEARIZED_OCR As Integer = 14


        Private Const Fuc_Disable As String = "0"
        ''' <summary>
        ''' A position counts as set only when its character is exactly "1"; any other character
        ''' reads as off.
        ''' </summary>
        Private Const Fuc_Enable As String = "1"


        Public Sub New()
            myFunctionCode = ""
            myWaitReboot = ""
            myFuncBitList = New ArrayList
        End Sub

        ''' <summary>
        ''' Assigning FunctionCode through its setter makes the duplicate build its own bit list
        ''' instead of sharing this one.
        ''' </summary>
        Public Function Copy() As CFunctionBitStatus
            Dim objInfo As New CFunctionBitStatus
            With objInfo
                .FunctionCode = FunctionCode
                .WaitReboot = WaitReboot
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Same preconditions as CFunctionStatus.Equals. The bit list is not compared because it is
        ''' derived from FunctionCode.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CFunctionBitStatus) As Boolean
            With objInfo
                If FunctionCode.Equals(.FunctionCode) = False Then Return False
                If WaitReboot.Equals(.WaitReboot) = False Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Example: "1010" gives idx 3, 2, 1, 0 and the list "0","1","0","1". A 12-character code
        ''' "100000000000" puts "1" at element 11, so IsFEK reads True.
        ''' </summary>
        Private Sub SetFuncBit(ByVal sSource As String)
            If sSource Is Nothing OrElse sSource.Length = 0 Then
                Return
            End If
            If myFuncBitList Is Nothing Then
                myFuncBitList = New ArrayList
            End If
            ' Clearing first stops a shorter new code from leaving stale positions behind from a
            ' longer earlier one.
            myFuncBitList.Clear()
            Dim idx As Integer = sSource.Length - 1
            For n As Integer = 0 To sSource.Length - 1
                myFuncBitList.Add(sSource.Substring(idx, 1))
                idx = idx - 1
            Next
        End Sub

        <Xml.Serialization.XmlIgnore()>
        Public ReadOnly Property IsFEK() As Boolean
            Get
                Try
                    ' A code shorter than 11 characters returns False here. With exactly 11
                    ' characters the guard passes, index 11 is out of range, and the Catch also
                    ' returns False. A set flag therefore needs at least 12 characters.
                    If myFuncBitList Is Nothing OrElse myFuncBitList.Count < FEK_IMAGE_BIT Then
                        Return False
                    End If
                    If myFuncBitList(FEK_IMAGE_BIT).ToString = Fuc_Enable Then Return True
                Catch ex As Exception
                    Return False
                End Try
                Return False
            End Get
        End Property

        <Xml.Serialization.XmlIgnore()>
        Public ReadOnly Property IsSEARCHABLE_PDF() As Boolean
            Get
                Try
                    ' Position 5 is the sixth character from the right; the Catch covers a list of
                    ' exactly 5 entries.
                    If myFuncBitList Is Nothing OrElse myFuncBitList.Count < FEK_SEARCHABLE_PDF_BIT Then
                        Return False
                    End If
                    If myFuncBitList(FEK_SEARCHABLE_PDF_BIT).ToString = Fuc_Enable Then Return True
                Catch ex As Exception
                    Return False
                End Try
                Return False
            End Get
        End Property

        <Xml.Serialization.XmlIgnore()>
        Public ReadOnly Property IsPdf_A() As Boolean
            Get
                Try
                    ' Position 6 is the seventh character from the right.
                    If myFuncBitList Is Nothing OrElse myFuncBitList.Count < FEK_PDFA_BIT Then
                        Return False
                    End If
                    If myFuncBitList(FEK_PDFA_BIT).ToString = Fuc_Enable Then Return True
                Catch ex As Exception
                    Return False
                End Try
                Return False
            End Get
        End Property

        <Xml.Serialization.XmlIgnore()>
        Public ReadOnly Property IsLinearized_Pdf() As Boolean
            Get
                Try
                    ' Position 7 is the eighth character from the right.
                    If myFuncBitList Is Nothing OrElse myFuncBitList.Count < FEK_LINEARIZED_PDF_BIT Then
                        Return False
                    End If

                    If myFuncBitList(FEK_LINEARIZED_PDF_BIT).ToString = Fuc_Enable Then Return True
                Catch ex As Exception
                    Return False
                End Try
                Return False
            End Get
        End Property

        <Xml.Serialization.XmlIgnore()>
        Public ReadOnly Property IsWebBrowser() As Boolean
            Get
                Try
                    ' Count is never below 0, so this guard never returns early. An empty list,
                    ' when no code was ever set, reaches the out-of-range lookup and the Catch
                    ' gives False. Otherwise the last character of the code decides.
                    If myFuncBitList Is Nothing OrElse myFuncBitList.Count < FEK_LINEARIZED_PDF_WEBBROWSER Then
                        Return False
                    End If

                    If myFuncBitList(FEK_LINEARIZED_PDF_WEBBROWSER).ToString = Fuc_Enable Then Return True
                Catch ex As Exception
                    Return False
                End Try
                Return False
            End Get
        End Property


        <Xml.Serialization.XmlIgnore()>
        Public ReadOnly Property IsVoiceGuidance() As Boolean
            Get
                Try
                    ' Position 8 is the ninth character from the right.
                    If myFuncBitList Is Nothing OrElse myFuncBitList.Count < FEK_LINEARIZED_PDF_VOIVEGUIDANCE Then
                        Return False
                    End If
                    If myFuncBitList(FEK_LINEARIZED_PDF_VOIVEGUIDANCE).ToString = Fuc_Enable Then Return True
                Catch ex As Exception
                    Return False
                End Try
                Return False
            End Get
        End Property

        <Xml.Serialization.XmlIgnore()>
        Public ReadOnly Property IsExternal() As Boolean
            Get
                Try
                    ' Position 21 needs a code of at least 22 characters before this can read
                    ' True.
                    If myFuncBitList Is Nothing OrElse myFuncBitList.Count < FEK_LINEARIZED_EXTERNAL Then
                        Return False
                    End If
                    If myFuncBitList(FEK_LINEARIZED_EXTERNAL).ToString = Fuc_Enable Then Return True
                Catch ex As Exception
                    Return False
                End Try
                Return False
            End Get
        End Property

        <Xml.Serialization.XmlIgnore()>
        Public ReadOnly Property IsHighiyEfficient() As Boolean
            Get
                Try
                    ' Position 20 needs a code of at least 21 characters before this can read
                    ' True.
                    If myFuncBitList Is Nothing OrElse myFuncBitList.Count < FEK_LINEARIZED_HIGHIYEFFICIENT Then
                        Return False
                    End If
                    If myFuncBitList(FEK_LINEARIZED_HIGHIYEFFICIENT).ToString = Fuc_Enable Then Return True
                Catch ex As Exception
                    Return False
                End Try
                Return False
            End Get
        End Property

        <Xml.Serialization.XmlIgnore()>
        Public ReadOnly Property IsOcr() As Boolean
            Get
                Try
                    ' Position 14 is the fifteenth character from the right.
                    If myFuncBitList Is Nothing OrElse myFuncBitList.Count < FEK_LINEARIZED_OCR Then
                        Return False
                    End If
                    If myFuncBitList(FEK_LINEARIZED_OCR).ToString = Fuc_Enable Then Return True
                Catch ex As Exception
                    Return False
                End Try
                Return False
            End Get
        End Property

    End Class

End Namespace
