<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Editor
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes MyBase.Dispose run even when components.Dispose throws, so the form's
        ' own window and resources are still released.
        Try
            ' When disposing is False the call comes from the finalizer, where other managed
            ' objects may already be finalized, so the component container is left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These fields are WithEvents so handlers elsewhere in this partial class can attach with
    ''' Handles clauses, and renaming or removing one breaks those clauses at compile time. Each one
    ''' is Nothing until InitializeComponent assigns it.
    ''' </summary>
    Friend WithEvents ControlText As System.Windows.Forms.TextBox
    Friend WithEvents ObjectPanel As System.Windows.Forms.Panel
    Friend WithEvents SmushRight As System.Windows.Forms.PictureBox
    Friend WithEvents ExpandLeft As System.Windows.Forms.PictureBox
    Friend WithEvents PropertyList As System.Windows.Forms.DataGridView
    Friend WithEvents ObjectListLabel As System.Windows.Forms.Label
    Friend WithEvents ObjectSettingsLabel As System.Windows.Forms.Label
    Friend WithEvents EditorPanel As System.Windows.Forms.Panel
    Friend WithEvents VScrollBar1 As System.Windows.Forms.VScrollBar
    Friend WithEvents HorzRuler As System.Windows.Forms.PictureBox
    Friend WithEvents DocumentContainer As System.Windows.Forms.Panel
    Friend WithEvents HScrollBar1 As System.Windows.Forms.HScrollBar
    Friend WithEvents VertRuler As System.Windows.Forms.PictureBox
    Friend WithEvents Zorder1 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents SaveImageof As System.Windows.Forms.PictureBox
    Friend WithEvents NewDocument As System.Windows.Forms.PictureBox
    Friend WithEvents Command_Print As System.Windows.Forms.PictureBox
    Friend WithEvents Command_Save As System.Windows.Forms.PictureBox
    Friend WithEvents Command_Open As System.Windows.Forms.PictureBox
    Friend WithEvents PageSizeLabel As System.Windows.Forms.Label
    Friend WithEvents HiddenPictures As System.Windows.Forms.Panel
    Friend WithEvents im3 As System.Windows.Forms.PictureBox
    Friend WithEvents IM1 As System.Windows.Forms.PictureBox
    Friend WithEvents IM2 As System.Windows.Forms.PictureBox
    Friend WithEvents Pic_CloseHover As System.Windows.Forms.PictureBox
    Friend WithEvents Pic_Close As System.Windows.Forms.PictureBox
    Friend WithEvents Pic_Expand As System.Windows.Forms.PictureBox
    Friend WithEvents Pic_Collapse As System.Windows.Forms.PictureBox
    Friend WithEvents Zorder2 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OpenFilesContainer As System.Windows.Forms.Panel
    Friend WithEvents CloseDocumentButton As System.Windows.Forms.PictureBox
    Friend WithEvents ToolboxPanel As System.Windows.Forms.Panel
    Friend WithEvents Text3dButton As System.Windows.Forms.Button
    Friend WithEvents ToolBoxLabel As System.Windows.Forms.Label
    Friend WithEvents ArtTextButton As System.Windows.Forms.Button
    Friend WithEvents PictureButton As System.Windows.Forms.Button
    Friend WithEvents TextButton As System.Windows.Forms.Button
    Friend WithEvents RedrawTimer As System.Windows.Forms.Timer
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents Menu_RightClick As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SaveFile As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Menu_PictureMode As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Color As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintDoc As System.Drawing.Printing.PrintDocument
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents colors As System.Windows.Forms.ColorDialog
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents OpenFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Menu_Boolean As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TrueToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FalseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Font As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Menu_Load As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Fonts As System.Windows.Forms.ComboBox
    Friend WithEvents FontSize As System.Windows.Forms.ComboBox
    Friend WithEvents TextStyleGroup As System.Windows.Forms.Panel
    Friend WithEvents FontColor As System.Windows.Forms.Label
    Friend WithEvents UnderLine As System.Windows.Forms.Label
    Friend WithEvents Italics As System.Windows.Forms.Label
    Friend WithEvents Bold As System.Windows.Forms.Label
    Friend WithEvents FontBackColor As System.Windows.Forms.PictureBox
    Friend WithEvents DepthOrderGroup As System.Windows.Forms.Panel
    Friend WithEvents BringToFrontButton As System.Windows.Forms.Label
    Friend WithEvents SendToBackButton As System.Windows.Forms.Label
    Friend WithEvents TextAlighnmentGroup As System.Windows.Forms.Panel
    Friend WithEvents RightJustify As System.Windows.Forms.Label
    Friend WithEvents CenterJustify As System.Windows.Forms.Label
    Friend WithEvents LeftJustify As System.Windows.Forms.Label
    Friend WithEvents CenteringGroup As System.Windows.Forms.Panel
    Friend WithEvents CenterVertical As System.Windows.Forms.Label
    Friend WithEvents CenterHorizontal As System.Windows.Forms.Label
    Friend WithEvents ObjectCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents RevertImage As System.Windows.Forms.PictureBox
    Friend WithEvents RotateDown As System.Windows.Forms.PictureBox
    Friend WithEvents RotateUp As System.Windows.Forms.PictureBox
    Friend WithEvents EditorToolBar As System.Windows.Forms.Panel
    Friend WithEvents PageSetupList As System.Windows.Forms.ComboBox
    Friend WithEvents AlignTops As System.Windows.Forms.Label
    Friend WithEvents AlignBottoms As System.Windows.Forms.Label
    Friend WithEvents ViewGridCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents VertMaker2 As System.Windows.Forms.PictureBox
    Friend WithEvents HorzMarker2 As System.Windows.Forms.PictureBox
    Friend WithEvents MakeSameSize As System.Windows.Forms.Label
    Friend WithEvents UndoMovesGroup As System.Windows.Forms.Panel
    Friend WithEvents UndoMoves As System.Windows.Forms.Label
    Friend WithEvents Setting As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Value As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RedoMoves As System.Windows.Forms.Label

    Dim VideoMode As Boolean = False
    Dim iMove As Boolean

    Dim PropListCursor As Point
    Dim SelectedCell As String
    Dim PreviousValue As String
    Dim ColorDestination As String
    Dim TextEditorState As String = "Single"   'Used to alter the textbox on the PropertyList depending on the state of the Property variable it is editing.
    Dim DoNotExecute As Boolean = False
    ''' <summary>
    ''' TotalControls starts at 1, not 0. As a Short it holds at most 32767, and with VB's default
    ''' overflow checking, going past that throws an OverflowException.
    ''' </summary>
    Dim TotalControls As Short = 1
    ''' <summary>
    ''' Zorder has no initializer and stays Nothing until something assigns it, so any lookup before
    ''' that throws a NullReferenceException.
    ''' </summary>
    Dim Zorder As IDictionary
    Dim ItemToAdd As Object

    Dim DrawGrid As Boolean = True
    Dim MouseIsDown As Boolean = False
    Dim FromCut As Boolean = False
    Dim NewDoc As New SuperDocument

    Dim KeyJustPressed As Boolean 'This variable is used to limit movement to only one pixel at a time with the arrowkeys to provide greater control over movement.

    ''' <summary>
    ''' List1 is not declared WithEvents, so its events can only be handled through AddHandler, not
    ''' a Handles clause. The same holds for NewDoc.
    ''' </summary>
    Dim List1 As New ListBox
    Dim ObjectExpanded As ExpandType = ExpandType.Normal
    Dim adjustobjectpanel As Boolean = False

    Dim HRulerGraph As Graphics
    Dim VRulerGraph As Graphics
    ''' <summary>
    ''' ColorMode, ViewMode and TextEditorState hold plain strings rather than an enum, so a
    ''' misspelt mode value still compiles and simply equals nothing it is compared with.
    ''' </summary>
    Dim ColorMode As String = "Black"
    Dim ViewMode As String = "Normal"

    Dim HoldCommandCenter As Boolean = False 'Use to allow the Command Center to remain open when the DocumentListPicture mouse leave event is activated.

    Dim DocumentToPrint As Bitmap

    Dim PreviousWheelClicks As Short

    Private UndoStep As Integer = 20
    Private undostep2 As Short = 5
    ''' <summary>
    ''' VB array bounds name the last index, not the count, so Undos(4) has five slots, 0 through 4.
    ''' Every slot is Nothing until a document is stored in it.
    ''' </summary>
    Private Undos(4) As SuperDocument

    ''' <summary>
    ''' Ticks is 16-bit, as is PreviousWheelClicks, so each tops out at 32767. Counting past that
    ''' throws an OverflowException under VB's default overflow checking.
    ''' </summary>
    Dim Ticks As Int16
    Dim MoveTbox As Boolean

    ''' <summary>
    ''' Field initializers such as NewDoc, List1 and the default values above run before this body,
    ''' so those objects exist before InitializeComponent. Every control field stays Nothing until
    ''' InitializeComponent returns, so no code may touch a control before that call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
