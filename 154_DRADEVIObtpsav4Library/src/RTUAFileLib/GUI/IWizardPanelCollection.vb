' A typed wrapper over CollectionBase that keeps the wizard's pages in insertion order, with
' zero-based indexes that the wizard form uses as page numbers. Each member forwards to the inner
' IList (Me.List), and the indexer adds a cast to IWizardPanel on read. Only these parameter types
' keep out other objects, so the getter throws InvalidCastException if something else reaches the
' list through the base IList. The wrapper accepts duplicates and Nothing.
Option Explicit On 
Option Strict On

Imports System.Collections

Namespace RTUAFileLib.GUI
    ''' =========================================================================================
    ''' <summary>
    ''' CJ[hǍsO̓ҏWʂp?pl[RNV :CardPluginLibrary.WizardPanelCollection
    ''' </summary>
    ''' <remarks>RNVNX</remarks>
    ''' =========================================================================================
    Public Class IWizardPanelCollection
        Inherits System.Collections.CollectionBase

#Region " \zNX"

        ''' <summary>
        ''' Needs no setup because CollectionBase creates the inner list itself.
        ''' </summary>
        Public Sub New()
            '<处理内容>
            'XVKɂ?X[o[hB
            '<引数> 
            ' ・なし 
            '<戻り値>
            'なし
        End Sub

#End Region

#Region " End Property ExV[^"

        ''' =========================================================================================
        ''' <summary>
        ''' ZNV̗vf̑ΉB
        ''' </summary>
        ''' <param name="index">?f剓?Cf bNX</param>
        ''' <value>ŗvf?l</value>
        ''' =========================================================================================
        Default Public Property Item(ByVal index As Integer) As IWizardPanel
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from the
                ' inner list.
                Return (CType(Me.List(index), IWizardPanel))
            End Get
            Set(ByVal Value As IWizardPanel)
                ' Replaces the entry at that slot without changing Count; the same index rule
                ' applies.
                Me.List(index) = Value
            End Set
        End Property

#End Region

        '-----------------------------------------------------------------------------
#Region " End Property \\bh"
        ''' =========================================================================================
        ''' <summary>
        ''' ZNVɗvf?
        ''' </summary>
        ''' <param name="value">ŗvf</param>
        ''' <returns>Ց̗vfւB</returns>
        ''' =========================================================================================
        Public Function Add(ByVal value As IWizardPanel) As Integer
            ' Returns the new item's index, so the first Add returns 0 and the second returns 1.
            ' Adding the same panel twice gives two entries.
            Return (Me.List.Add(value))
        End Function 'Add

        ''' =========================================================================================
        ''' <summary>
        ''' ŗvfăCf bNXԂB
        ''' </summary>
        ''' <param name="value">̗vf</param>
        ''' <returns>ZNVł̃Cf bNXB
        ''' ?A݂Ȃꍇ?-1B
        ''' </returns>
        ''' =========================================================================================
        Public Function IndexOf(ByVal value As IWizardPanel) As Integer
            ' Matches by Equals and reports the first match, or -1 when there is none.
            Return (Me.List.IndexOf(value))
        End Function 'IndexOf

        ''' =========================================================================================
        ''' <summary>
        ''' Cf bNXŎ̗vf?
        ''' </summary>
        ''' <param name="index">v?ŗvf̃Cf bNX܂0 l̃Cf bNX</param>
        ''' <param name="value">ŗvf</param>
        ''' <returns>Ȃ</returns>
        ''' =========================================================================================
        Public Sub Insert(ByVal index As Integer, ByVal value As IWizardPanel)
            ' An index equal to Count appends at the end. A larger or negative index throws
            ' ArgumentOutOfRangeException, and later items shift up by one.
            Me.List.Insert(index, value)
        End Sub 'Insert

        ''' =========================================================================================
        ''' <summary>
        ''' ZNV̎w肳ꂽvfB
        ''' </summary>
        ''' <param name="value">??Aۂvf</param>
        ''' <returns>Ȃ</returns>
        ''' =========================================================================================
        Public Sub Remove(ByVal value As IWizardPanel)
            ' Removes only the first matching entry, and CollectionBase throws ArgumentException
            ' when the value is not in the list.
            Me.List.Remove(value)
        End Sub 'Remove

        ''' =========================================================================================
        ''' <summary>
        ''' {IWizardPanelFI?s?Contains
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' =========================================================================================
        Public Function Contains(ByVal value As IWizardPanel) As Boolean
            ' Uses the same Equals-based match as IndexOf, so it is true exactly when IndexOf
            ' would return 0 or more.
            Return (Me.List.Contains(value))
        End Function 'Contains

#End Region

    End Class
End Namespace
