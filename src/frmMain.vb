' Designer-generated part of the main form, holding the declarations of its menu items, quick-find
' panel controls and status label, plus a six-slot string array and a flag for the class's own
' use. Control setup is done by InitializeComponent, which the constructor runs, and Dispose
' releases the designer's component container before the base form is disposed.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Five numbered items, a separator and a clear item form one group; WithEvents lets Handles
    ''' clauses in this class bind to their events.
    ''' </summary>
    Friend WithEvents RO1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RO2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RO3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RO4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RO5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RO_Clear As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Load and Save each have five numbered items, L1 to L5 and S1 to S5, mirroring the five RO
    ''' items.
    ''' </summary>
    Friend WithEvents mnuBM_Load As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBM_L1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBM_L2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBM_L3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBM_L4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBM_L5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBM_Save As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBM_S1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBM_S2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBM_S3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBM_S4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBM_S5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuBM_Clear As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Quick-find controls: a search box, previous and next buttons, and labels.
    ''' </summary>
    Friend WithEvents panelQF As System.Windows.Forms.Panel
    Friend WithEvents btnQF_Prev As System.Windows.Forms.Button
    Friend WithEvents btnQF_Next As System.Windows.Forms.Button
    Friend WithEvents txtQF As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblResult As System.Windows.Forms.Label
    Friend WithEvents QuickFindToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblAB As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ViewLogfileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnUndock As System.Windows.Forms.Button
    Friend WithEvents SaveAsTemplateToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RevertToDefaultToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' In Visual Basic the 5 is the upper bound, so the array holds six elements with indices 0 to
    ''' 5, all initially Nothing.
    ''' </summary>
    Private arrBM(5) As String
    ''' <summary>
    ''' Defaults to False until code sets it.
    ''' </summary>
    Private BMExist As Boolean

    ''' <summary>
    ''' The WithEvents fields stay Nothing until InitializeComponent has run.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block ensures the base form is disposed even if disposing the components
        ' throws.
        Try
            ' The components container is disposed only on an explicit Dispose call, and only if
            ' it was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
