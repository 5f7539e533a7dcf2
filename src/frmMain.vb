Option Explicit On
Imports System.IO.Ports
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control is held in a Friend WithEvents field, so any handler declared with a Handles
    ''' clause on it is attached when an instance is assigned to the field and moved to any new
    ''' instance assigned later; assigning Nothing detaches those handlers.
    ''' </summary>
    Friend WithEvents cmbAo2Type As System.Windows.Forms.ComboBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    ''' <summary>
    ''' NumericUpDown keeps Value as a Decimal between Minimum and Maximum; typed entries outside
    ''' that range are clamped, but setting Value from code outside it throws
    ''' ArgumentOutOfRangeException, so code loading stored numbers into it must respect the range.
    ''' </summary>
    Friend WithEvents nudAo2Point As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtAo2Unit As System.Windows.Forms.TextBox
    Friend WithEvents txtAo2Name As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A TabPage is shown only while it is in a TabControl's TabPages collection; removing it hides
    ''' the page without disposing its child controls, so they keep their values.
    ''' </summary>
    Friend WithEvents tpgDebug As System.Windows.Forms.TabPage
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnSend As System.Windows.Forms.Button
    Friend WithEvents txtSend As System.Windows.Forms.TextBox
    Friend WithEvents txtRead As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Items shown in a StatusStrip live in its Items collection, so the label and progress bar
    ''' below are reached through their own fields rather than through the form's Controls.
    ''' </summary>
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' Setting Value on a ToolStripProgressBar outside its Minimum to Maximum range throws
    ''' ArgumentOutOfRangeException, so any count fed to it must stay within those bounds.
    ''' </summary>
    Friend WithEvents TransferProgress As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents MenuBar As System.Windows.Forms.MenuStrip
    ''' <summary>
    ''' ToolStripMenuItem fields raise Click when chosen; the separators between them are plain
    ''' dividers and raise nothing useful.
    ''' </summary>
    Friend WithEvents tsmiFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiModule As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiRead As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiWrite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiViewHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiReboot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCommunication As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSetup As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Panels and GroupBoxes act as containers; controls placed in them move, hide and are disposed
    ''' together with their parent.
    ''' </summary>
    Friend WithEvents pnlHide As System.Windows.Forms.Panel
    Friend WithEvents tpgInner As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    ''' <summary>
    ''' TextBox.Text holds only strings, so any number shown in these boxes has to be formatted by
    ''' the code that fills them and parsed back if it is read again.
    ''' </summary>
    Friend WithEvents txtAo2MinOutDsp As System.Windows.Forms.TextBox
    Friend WithEvents txtAo2MaxOutDsp As System.Windows.Forms.TextBox
    Friend WithEvents txtAo2MinInDsp As System.Windows.Forms.TextBox
    Friend WithEvents txtAo2MaxInDsp As System.Windows.Forms.TextBox
    Friend WithEvents txtAo2TypeDsp As System.Windows.Forms.TextBox
    Friend WithEvents txtAo2UnitDsp As System.Windows.Forms.TextBox
    Friend WithEvents txtAo2NameDsp As System.Windows.Forms.TextBox
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents txtAo1MinOutDsp As System.Windows.Forms.TextBox
    Friend WithEvents txtAo1MaxOutDsp As System.Windows.Forms.TextBox
    Friend WithEvents txtAo1MinInDsp As System.Windows.Forms.TextBox
    Friend WithEvents txtAo1MaxInDsp As System.Windows.Forms.TextBox
    Friend WithEvents txtAo1TypeDsp As System.Windows.Forms.TextBox
    Friend WithEvents txtAo1UnitDsp As System.Windows.Forms.TextBox
    Friend WithEvents txtAo1NameDsp As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    ''' <summary>
    ''' These text boxes share the same rule: Text is a string, so code reading them as numbers must
    ''' handle text that does not parse.
    ''' </summary>
    Friend WithEvents txtAiRterDsp As System.Windows.Forms.TextBox
    Friend WithEvents txtAiMinScalDsp As System.Windows.Forms.TextBox
    Friend WithEvents txtAiMaxScalDsp As System.Windows.Forms.TextBox
    Friend WithEvents txtAiMinInDsp As System.Windows.Forms.TextBox
    Friend WithEvents txtAiMaxInDsp As System.Windows.Forms.TextBox
    Friend WithEvents txtAiTypeDsp As System.Windows.Forms.TextBox
    Friend WithEvents txtAiUnitDsp As System.Windows.Forms.TextBox
    Friend WithEvents txtAiNameDsp As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    ''' <summary>
    ''' These unit labels are separate fields; the lblUnits array holds none of them until code
    ''' assigns it.
    ''' </summary>
    Friend WithEvents lblAo2MaxUnit As System.Windows.Forms.Label
    Friend WithEvents lblAo1MaxUnit As System.Windows.Forms.Label
    Friend WithEvents lblAo2MinUnit As System.Windows.Forms.Label
    Friend WithEvents lblAo1MinUnit As System.Windows.Forms.Label
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    ''' <summary>
    ''' ToolStripComboBox reports SelectedIndex -1 and SelectedItem Nothing when no entry is chosen,
    ''' so code reading the chosen entry has to handle that case.
    ''' </summary>
    Friend WithEvents tspCmbPort As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' ToolStripButton raises Click like a Button, and its Text and Checked properties can be
    ''' changed at run time.
    ''' </summary>
    Friend WithEvents ConnectButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents lblAiUni As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtAiValue As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' A Button raises Click from a mouse click, and also from Enter or Space while it has focus,
    ''' so its handler runs the same way for each.
    ''' </summary>
    Friend WithEvents btnMonRead As System.Windows.Forms.Button
    ''' <summary>
    ''' Items under a parent ToolStripMenuItem live in its DropDownItems collection; disabling the
    ''' parent blocks access to all of them.
    ''' </summary>
    Friend WithEvents tsmiCal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCalAi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCalAo1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCalAo2 As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Class-level Dim fields are Private. Until code sets it, timeOutFlag starts as False.
    ''' </summary>
    Dim timeOutFlag As Boolean
    ''' <summary>
    ''' EventClr is Private and not declared WithEvents, so no Handles clause can bind to it; any
    ''' event hookup for it needs AddHandler.
    ''' </summary>
    Dim EventClr As EventButton
    ''' <summary>
    ''' The array is declared without bounds, so it is Nothing until an array is assigned or it is
    ''' ReDim-ed. Indexing it or reading its Length before then throws a NullReferenceException.
    ''' </summary>
    Dim lblUnits() As Label

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose call. During finalization
        ' disposing is False, and other managed objects may already have been finalized, so they
        ' must not be touched. components stays Nothing when the designer placed nothing that
        ' needs the container, hence the check.
        If disposing AndAlso components IsNot Nothing Then
            ' Container.Dispose disposes every component that was added to it; the form's controls
            ' are released separately, when the base call disposes the Controls collection.
            components.Dispose()
        End If
        ' The base call must run whether or not disposing is True, so the form still releases its
        ' window handle and child controls.
        MyBase.Dispose(disposing)
    End Sub
End Class
