' Declares the toolbar, the menu bar and their buttons, labels, separators and menu items as
' Friend WithEvents fields of the LineGraph form, so that event handlers elsewhere in the partial
' class can bind to them with Handles clauses. The file only declares these controls; it creates,
' positions and fills none of them. The form's other code reaches the controls through these
' fields.
#Region " Imports "

Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Drawing
Imports System.Drawing.Color
Imports System.Drawing.Imaging
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.Net.Mail
Imports System.ComponentModel

Imports Steema.TeeChart.Styles
Imports flexcell

#End Region

Partial Public Class LineGraph
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Visual Basic turns each WithEvents field into a property. Assigning a new control to it
    ''' unhooks Handles-bound handlers from the old instance and hooks them to the new one.
    ''' Assigning Nothing only unhooks them.
    ''' </summary>
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Separators are declared WithEvents like the other items. The place where each divider
    ''' appears depends only on where it sits in its strip's item collection.
    ''' </summary>
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' XToolStripLabel1 and YToolStripLabel1 are fixed captions. The X, Y and Z value fields
    ''' further down are also labels, so the whole coordinate area is display-only.
    ''' </summary>
    Friend WithEvents XToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents YToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents PointsToolStripLabel3 As System.Windows.Forms.ToolStripLabel
    ''' <summary>
    ''' Despite the TextBox suffix, these three fields are ToolStripLabel. The user cannot type into
    ''' them, and code that updates them sets the label's Text, because no text-box members exist on
    ''' them.
    ''' </summary>
    Friend WithEvents XToolStripTextBox1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents YToolStripTextBox1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ZToolStripTextBox1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel3 As System.Windows.Forms.ToolStripLabel
    ''' <summary>
    ''' ToolStripTextBox2 is the only editable text field in this set. Its Text is always a string,
    ''' so numeric use needs parsing that handles empty or non-numeric entries.
    ''' </summary>
    Friend WithEvents ToolStripTextBox2 As System.Windows.Forms.ToolStripTextBox
    ''' <summary>
    ''' Each menu item's Click handler stays attached only while the field holds the same instance
    ''' that is shown in the menu. Replacing the field without replacing the menu entry leaves the
    ''' shown item without a handler.
    ''' </summary>
    Friend WithEvents OpenTemplateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveDiagramAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintDiagramToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CloseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UndoDrawToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CopyDiagramToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' The font items sit after ToolStripSeparator11 in declaration order. Declaration order here
    ''' does not set menu order, which comes from how the items are added to their parent menu.
    ''' </summary>
    Friend WithEvents AxesFontToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AxesLabelFontToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FontsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DiagramColorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DrawColorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SetTitleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' BoxDraToolStripMenuItem keeps its name as declared. Handlers must reference it by exactly
    ''' that name for a Handles clause to compile.
    ''' </summary>
    Friend WithEvents BoxDraToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LineDrawToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InsertTextToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SymbolToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SymbolPenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' BordersToolStripMenuItem is the last control declared in this part of the class.
    ''' </summary>
    Friend WithEvents BordersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

#End Region

End Class
