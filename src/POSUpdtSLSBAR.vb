' Designer-side half of a Windows Form that declares text boxes and labels for cash received, cash
' returned, card received, balance, party name, telephone and cnicno, plus private fields for
' record state, queries, lookup data, the current date and add, edit, delete and print flags. The
' constructor builds the controls through InitializeComponent, and Dispose releases the component
' container before the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class POSUpdtSLSBAR
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets this class bind handlers to these controls with Handles clauses.
    ''' </summary>
    Friend WithEvents cardrec As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents gbalance As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cashret As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cashrec As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cnicno As System.Windows.Forms.TextBox
    Friend WithEvents prtyname As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents telno As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label

    ''' <summary>
    ''' In VB a comma list shares the trailing type, so ActiInit, CurRec, AddMode, misErrors,
    ''' MaxCode and CurrCode are all VariantType; only mQuery is String.
    ''' </summary>
    Dim ActiInit, CurRec, AddMode, misErrors As VariantType, mQuery As String, MaxCode, CurrCode As VariantType
    Dim mtranno As Integer

    Dim dtFindHelpData As DataTable
    Dim mFindQuery As String
    Dim mFindCond As String
    Dim mErrMessage As String
    Dim mCurrDate As Date
    ''' <summary>
    ''' These four permission flags start False until something sets them.
    ''' </summary>
    Dim AlowAdd As Boolean
    Dim AlowEdt As Boolean
    Dim AlowDel As Boolean
    Dim AlowPrnt As Boolean

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Form's Dispose run even if disposing components throws.
        Try
            ' Only the Dispose(True) path frees managed components; when disposing is False they
            ' are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
