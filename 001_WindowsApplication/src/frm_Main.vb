<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A class-level Dim is Private. Point is a structure, so this starts at (0, 0) rather than
    ''' Nothing, and reading it before the first assignment gives zero offsets instead of an
    ''' exception.
    ''' </summary>
    Dim diff As Point
    ''' <summary>
    ''' Defaults to 0, which is also a valid first index. From the value alone, an unset selection
    ''' cannot be told apart from a choice of the first entry.
    ''' </summary>
    Public gbSel As Integer
    ''' <summary>
    ''' IndexPage and TotPage both start at 0 and Page() starts as Nothing; nothing here keeps
    ''' IndexPage within TotPage or within the bounds of Page().
    ''' </summary>
    Public IndexPage As Integer
    ''' <summary>
    ''' TotPage is a plain Integer, so nothing ties it to how many pages actually exist. A loop
    ''' written as For i = 0 To TotPage - 1 runs zero times while TotPage is still 0, but For i = 0
    ''' To TotPage runs once with i = 0. The choice of upper bound decides whether the default state
    ''' does any work.
    ''' </summary>
    Public TotPage As Integer

    ''' <summary>
    ''' Starts as Nothing. VB's = operator and Len treat Nothing like an empty string, but calling a
    ''' String member such as Length or Trim on it throws.
    ''' </summary>
    Public Note As String

    ''' <summary>
    ''' The field only holds a reference. A connection opened through it stays open until Close or
    ''' Dispose is called on that same object, and assigning a new connection here does not close
    ''' the old one.
    ''' </summary>
    Public Cn As OleDb.OleDbConnection

    ''' <summary>
    ''' Defaults to False, so any check made before the first assignment takes the False branch.
    ''' </summary>
    Public Procedi As Boolean

    ''' <summary>
    ''' These five sizes stay 0 until captured; any scaling computed from them before then works
    ''' from zero.
    ''' </summary>
    Public StartHeight As Integer
    ''' <summary>
    ''' When a scale factor is taken from these sizes, the operator matters. Width / StartWidth uses
    ''' floating division: if StartWidth is still 0 it gives Infinity, or NaN when both are 0, and
    ''' throws nothing. Width \ StartWidth uses integer division and throws DivideByZeroException.
    ''' For a current width of 900 and a start of 600, / gives 1.5 and \ gives 1.
    ''' </summary>
    Public StartWidth As Integer
    ''' <summary>
    ''' These Integer fields match the type of Control.Height and Control.Width, so a control's size
    ''' can be stored here without conversion. Converting a Double into them with CInt rounds half
    ''' to even: 120.5 becomes 120 and 121.5 becomes 122.
    ''' </summary>
    Public tabCH0 As Integer
    Public hpDiagH0 As Integer
    Public tblCH0 As Integer

    ''' <summary>
    ''' Defaults to False.
    ''' </summary>
    Public EvidenziaPunto As Boolean

    ''' <summary>
    ''' Metafile holds a GDI+ handle and implements IDisposable. Replacing this reference without
    ''' calling Dispose on the old image leaves that handle alive until the finalizer runs.
    ''' </summary>
    Public ImgSystem As System.Drawing.Imaging.Metafile

    ''' <summary>
    ''' Both default to 0. Since 0 is an ordinary temperature, a value that was never set cannot be
    ''' told apart from one set to 0.
    ''' </summary>
    Public TambMinAC As Double
    ''' <summary>
    ''' A Double cannot hold most decimal fractions exactly, so copying in a Decimal such as 0.1D
    ''' stores the nearest binary value. Comparing with = can then fail where Decimal arithmetic
    ''' would succeed: 0.1 + 0.2 = 0.3 is False for Doubles, so a small tolerance is needed.
    ''' </summary>
    Public TambEcoON As Double

    ''' <summary>
    ''' Defaults to 0, with the same ambiguity as the temperatures above.
    ''' </summary>
    Public TambMinMT2 As Double


    ''' <summary>
    ''' Like the other Boolean flags it defaults to False. Being a plain Public field, it raises no
    ''' event when it changes, so setting it does not by itself show, hide or refresh any control.
    ''' Code that reads it sees the new value only the next time that code runs.
    ''' </summary>
    Public showWps As Boolean

    ''' <summary>
    ''' Int16 holds only -32768 to 32767. With VB's default integer overflow checks, assigning a
    ''' larger count throws OverflowException: assigning 40000 fails, while 32767 fits.
    ''' </summary>
    Dim numeropuntigrafico As Int16
    ''' <summary>
    ''' The New initializer runs while the form object is constructed, after the base Form
    ''' constructor returns and before the rest of the constructor body. So gbUM already refers to
    ''' an object before any Load handler runs. The field is Public and not ReadOnly, so other code
    ''' can replace that object, and anything holding the old reference will not see the new one.
    ''' </summary>
    Public gbUM As New UMList

    ''' <summary>
    ''' The three lists are created here, so UMExport can fill them during Load.
    ''' </summary>
    Dim gbTempUM As New List(Of Double), gbTempMinUM As New List(Of Double), gbTempMaxUM As New List(Of Double)

    ''' <summary>
    ''' Defaults to False until assigned. As a plain field it has no setter in which to react to a
    ''' change, so any follow-up work has to be started by whichever code assigns it.
    ''' </summary>
    Public modUM As Boolean

    ''' <summary>
    ''' The three DataSets are Nothing until assigned. DataSet implements IDisposable, so replacing
    ''' one here does not release the previous instance.
    ''' </summary>
    Public tblIsotherms As DataSet
    ''' <summary>
    ''' Reading tblCampana.Tables while the field is still Nothing throws NullReferenceException.
    ''' Tables(0) on a DataSet that holds no tables throws IndexOutOfRangeException. Checking for
    ''' Nothing and for Tables.Count &gt; 0 guards both cases.
    ''' </summary>
    Public tblCampana As DataSet
    ''' <summary>
    ''' A DataSet keeps its rows in memory, apart from any connection. Once filled, it can be read
    ''' with the connection in Cn closed, and it does not reflect later changes in the database
    ''' until it is filled again.
    ''' </summary>
    Public tblSeasonal As DataSet

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The fields from here on are Friend, so any code in the assembly can reach them. With
    ''' WithEvents, handlers declared with Handles follow whatever object the field holds: assigning
    ''' a new control moves the handlers to it, and assigning Nothing detaches them. Renaming a
    ''' field breaks every Handles clause that names it.
    ''' </summary>
    Friend WithEvents lbl_Comp As System.Windows.Forms.Label
    ''' <summary>
    ''' Click is raised for a mouse click and also for Space or Enter while the button has keyboard
    ''' focus. When Enabled is False none of these raise it, so disabling the button blocks every
    ''' user-triggered click.
    ''' </summary>
    Friend WithEvents cmd_Calc As System.Windows.Forms.Button
    ''' <summary>
    ''' A ComboBox with no selection reports SelectedIndex -1 and SelectedItem Nothing, so read
    ''' either only after checking for that case.
    ''' </summary>
    Friend WithEvents box_1MT_CN1 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' RadioButtons placed directly inside a GroupBox form their own AutoCheck group, separate from
    ''' RadioButtons in any other container. Hiding the group with Visible False hides all its
    ''' children without changing their own stored values.
    ''' </summary>
    Friend WithEvents gBox_1MT As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' With UseMnemonic at its default True, an &amp; in a label's Text underlines the next
    ''' character. Pressing Alt plus that key moves focus to the next control in tab order. To show
    ''' a literal ampersand the text must contain &amp;&amp;; "R&amp;D" displays as RD with the D
    ''' underlined.
    ''' </summary>
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' With the DropDown style a user can type text that matches no item. Text then holds the typed
    ''' string while SelectedIndex stays -1, so Text and SelectedItem can give different answers.
    ''' The DropDownList style allows only listed items.
    ''' </summary>
    Friend WithEvents box_1MT_CN2 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' CheckedChanged fires both when the user clicks and when Checked is set from code, so setting
    ''' the box programmatically runs its handler too.
    ''' </summary>
    Friend WithEvents ck_1MT_C2 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal and must lie within Minimum..Maximum; assigning a value
    ''' outside that range throws ArgumentOutOfRangeException. CInt on the Decimal uses banker's
    ''' rounding: 2.5D becomes 2 and 3.5D becomes 4.
    ''' </summary>
    Friend WithEvents ud_1MT_VS2 As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' ValueChanged is raised each time Value changes: from the arrows, from typed text once it is
    ''' validated, or from an assignment in code. Setting several of these boxes in a row therefore
    ''' runs any attached handler once per box.
    ''' </summary>
    Friend WithEvents ud_1MT_VS1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ud_1MT_FS2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ud_1MT_FS1 As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' Each arrow click moves Value by Increment and stops at Minimum or Maximum instead of
    ''' wrapping. With Increment 5 and Maximum 100, pressing up at 98 gives 100, and a further press
    ''' leaves it at 100.
    ''' </summary>
    Friend WithEvents ud_1MT_F2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ud_1MT_F1 As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' Typed text is checked when focus leaves or Enter is pressed. A number above Maximum is set
    ''' to Maximum and one below Minimum to Minimum, so typed input is clamped, while an
    ''' out-of-range assignment in code throws.
    ''' </summary>
    Friend WithEvents ud_1MT_t0 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_t01 As System.Windows.Forms.Label
    ''' <summary>
    ''' The display rounds to DecimalPlaces, but a value assigned from code keeps its fraction until
    ''' the user edits the text. With DecimalPlaces 0, a Value of 2.6D shows as 3 while Value still
    ''' reads 2.6.
    ''' </summary>
    Friend WithEvents ud_pHD As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_THD As System.Windows.Forms.Label
    Friend WithEvents ud_1MT_EvOH As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_EvOH1 As System.Windows.Forms.Label
    Friend WithEvents ud_1MT_POH As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_POH1 As System.Windows.Forms.Label
    Friend WithEvents lbl_pMD As System.Windows.Forms.Label
    Friend WithEvents ud_pMax As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' A CheckBox with ThreeState True reports Checked True for both the Checked and the
    ''' Indeterminate CheckState. Code that must tell the two apart has to read CheckState rather
    ''' than Checked.
    ''' </summary>
    Friend WithEvents ck_2MT As System.Windows.Forms.CheckBox
    Friend WithEvents ck_3MT As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_CName1 As System.Windows.Forms.Label
    Friend WithEvents lbl_F1 As System.Windows.Forms.Label
    Friend WithEvents lbl_VS1 As System.Windows.Forms.Label
    Friend WithEvents lbl_FS1 As System.Windows.Forms.Label
    ''' <summary>
    ''' Controls inside this group belong to its Controls collection, not directly to the form's. A
    ''' walk through Me.Controls finds the group but not its children unless it recurses or calls
    ''' Controls.Find with searchAllChildren True.
    ''' </summary>
    Friend WithEvents gBox_2MT As System.Windows.Forms.GroupBox
    Friend WithEvents lbl_CName2 As System.Windows.Forms.Label
    Friend WithEvents lbl_F2 As System.Windows.Forms.Label
    Friend WithEvents lbl_VS2 As System.Windows.Forms.Label
    Friend WithEvents lbl_FS2 As System.Windows.Forms.Label
    Friend WithEvents ud_2MT_EvOH As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_EvOH2 As System.Windows.Forms.Label
    Friend WithEvents ud_2MT_POH As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_POH2 As System.Windows.Forms.Label
    Friend WithEvents ud_2MT_t0 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_t02 As System.Windows.Forms.Label
    Friend WithEvents ud_2MT_F2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ud_2MT_F1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ud_2MT_VS2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ud_2MT_VS1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ud_2MT_FS2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ud_2MT_FS1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents box_2MT_CN2 As System.Windows.Forms.ComboBox
    Friend WithEvents ck_2MT_C2 As System.Windows.Forms.CheckBox
    Friend WithEvents box_2MT_CN1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents gBox_3MT As System.Windows.Forms.GroupBox
    Friend WithEvents lbl_CName3 As System.Windows.Forms.Label
    Friend WithEvents lbl_F3 As System.Windows.Forms.Label
    Friend WithEvents lbl_VS3 As System.Windows.Forms.Label
    Friend WithEvents lbl_FS3 As System.Windows.Forms.Label
    Friend WithEvents ud_3MT_EvOH As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_EvOH3 As System.Windows.Forms.Label
    Friend WithEvents ud_3MT_POH As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_POH3 As System.Windows.Forms.Label
    Friend WithEvents ud_3MT_t0 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_t03 As System.Windows.Forms.Label
    Friend WithEvents ud_3MT_F2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ud_3MT_F1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ud_3MT_VS2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ud_3MT_VS1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ud_3MT_FS2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ud_3MT_FS1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents box_3MT_CN2 As System.Windows.Forms.ComboBox
    Friend WithEvents ck_3MT_C2 As System.Windows.Forms.CheckBox
    Friend WithEvents box_3MT_CN1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    ''' <summary>
    ''' A control has exactly one Parent at a time. Adding one of these children to another
    ''' container's Controls removes it from this group.
    ''' </summary>
    Friend WithEvents gBox_B As System.Windows.Forms.GroupBox
    Friend WithEvents lbl_CNameB As System.Windows.Forms.Label
    Friend WithEvents lbl_FB As System.Windows.Forms.Label
    Friend WithEvents lbl_VSB As System.Windows.Forms.Label
    Friend WithEvents lbl_FSB As System.Windows.Forms.Label
    Friend WithEvents ud_B_EvOH As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_EvOHB As System.Windows.Forms.Label
    Friend WithEvents ud_B_POH As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_POHB As System.Windows.Forms.Label
    Friend WithEvents ud_B_t0 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_t0B As System.Windows.Forms.Label
    Friend WithEvents ud_B_F2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ud_B_F1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ud_B_VS2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ud_B_VS1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ud_B_FS2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ud_B_FS1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents box_B_CN2 As System.Windows.Forms.ComboBox
    Friend WithEvents ck_B_C2 As System.Windows.Forms.CheckBox
    Friend WithEvents box_B_CN1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents lbl_DOTB As System.Windows.Forms.Label
    Friend WithEvents ud_B_DOT As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' Enabled and Visible are read through the parent chain. So ud_E_F1.Enabled reads False while
    ''' gBox_E is disabled, even if that box's own setting was never changed, and reads True again
    ''' once the group is re-enabled.
    ''' </summary>
    Friend WithEvents gBox_E As System.Windows.Forms.GroupBox
    Friend WithEvents lbl_CNameE As System.Windows.Forms.Label
    Friend WithEvents lbl_FE As System.Windows.Forms.Label
    Friend WithEvents lbl_VSE As System.Windows.Forms.Label
    Friend WithEvents lbl_FSE As System.Windows.Forms.Label
    Friend WithEvents ud_E_POH As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_POHE As System.Windows.Forms.Label
    Friend WithEvents ud_E_F2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ud_E_F1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ud_E_VS2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ud_E_VS1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ud_E_FS2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ud_E_FS1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents box_E_CN2 As System.Windows.Forms.ComboBox
    Friend WithEvents ck_E_C2 As System.Windows.Forms.CheckBox
    Friend WithEvents box_E_CN1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents lbl_pHD As System.Windows.Forms.Label
    Friend WithEvents ud_THD As System.Windows.Forms.NumericUpDown
    Friend WithEvents ud_pMD As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' CheckedChanged fires only when the value actually changes. Assigning Checked = True to a box
    ''' that is already checked raises nothing, so a handler cannot be relied on to run just because
    ''' code set the property.
    ''' </summary>
    Friend WithEvents ck_B As System.Windows.Forms.CheckBox
    Friend WithEvents ck_B_DOT As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' A TabControl shows its pages in the order of its TabPages collection, not the order of these
    ''' field declarations.
    ''' </summary>
    Friend WithEvents tabC As System.Windows.Forms.TabControl
    ''' <summary>
    ''' A control on a TabPage that is not selected reads Visible False, because Visible reflects
    ''' every parent. It still keeps its values, so settings should be read through Value, Checked
    ''' or Text rather than decided by Visible.
    ''' </summary>
    Friend WithEvents tabInput As System.Windows.Forms.TabPage
    Friend WithEvents tabOutput As System.Windows.Forms.TabPage
    Friend WithEvents gBox_PSupply As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The form gives Alt-key activation to a MenuStrip through its MainMenuStrip property.
    ''' Submenus live in each item's DropDownItems, so menu order follows those collections, not the
    ''' order of these fields.
    ''' </summary>
    Friend WithEvents mMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents mFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents gBox_GCooler As System.Windows.Forms.GroupBox
    Friend WithEvents gBox_FGas As System.Windows.Forms.GroupBox
    Friend WithEvents ck_FGas As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Each DataGridView here is a separate control; rows written to one do not appear in any
    ''' other.
    ''' </summary>
    Friend WithEvents tblCycle As System.Windows.Forms.DataGridView
    Friend WithEvents lbl_form_title As System.Windows.Forms.Label
    ''' <summary>
    ''' PictureBox.Image holds only a reference. Assigning a new image does not dispose the old one,
    ''' and disposing an image while it is still assigned makes the next repaint fail. An image
    ''' shared with another field such as ImgSystem must stay alive while either uses it.
    ''' </summary>
    Friend WithEvents pBox_System As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' With AllowUserToAddRows True the grid keeps an empty new row at the end, and Rows.Count
    ''' includes it. Three data rows give a Count of 4 with Rows(3).IsNewRow True, so loops over
    ''' data stop at Count - 2 or skip IsNewRow.
    ''' </summary>
    Friend WithEvents tblSystem As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' Rows.Add throws InvalidOperationException when the grid has no columns, or when DataSource
    ''' is set, because a bound grid takes its rows only from its source.
    ''' </summary>
    Friend WithEvents tblResult As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' A TextBox's Text is never Nothing; an empty box returns an empty string. Converting it with
    ''' CDbl follows the current culture: "1,5" becomes 1.5 where the comma is the decimal separator
    ''' and 15 where it groups thousands.
    ''' </summary>
    Friend WithEvents txt_Temp As System.Windows.Forms.TextBox
    Friend WithEvents cmd_addTemp As System.Windows.Forms.Button
    Friend WithEvents lbl_Temp As System.Windows.Forms.Label
    ''' <summary>
    ''' Cell values are Objects. CDbl turns a cell value of Nothing into 0 but throws
    ''' InvalidCastException on DBNull.Value, which bound grids use for empty fields, so a numeric
    ''' read may need a check first.
    ''' </summary>
    Friend WithEvents tblHeatRecovery As System.Windows.Forms.DataGridView
    Friend WithEvents cmd_delTemp As System.Windows.Forms.Button
    Friend WithEvents mOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mInternet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mQsm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ud_2MT_Q As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_Q2 As System.Windows.Forms.Label
    Friend WithEvents ud_3MT_Q As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_Q3 As System.Windows.Forms.Label
    ''' <summary>
    ''' RadioButtons with AutoCheck that share a parent container uncheck each other. A single
    ''' switch raises CheckedChanged on both buttons, and the one being cleared raises it with
    ''' Checked already False.
    ''' </summary>
    Friend WithEvents opt_Calc_1 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' AutoCheck groups are formed by the Parent container alone. If opt_Calc_2 sits in a different
    ''' panel from opt_Calc_1, both can be checked at once, whatever the field names suggest.
    ''' </summary>
    Friend WithEvents opt_Calc_2 As System.Windows.Forms.RadioButton
    Friend WithEvents ud_1MT_Q As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_Q1 As System.Windows.Forms.Label
    Friend WithEvents opt_Calc_3 As System.Windows.Forms.RadioButton
    Friend WithEvents lbl_QB As System.Windows.Forms.Label
    Friend WithEvents ud_B_Q As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' TabPage.Visible and Hide do not remove a tab header. To take a page off screen it has to be
    ''' removed from the TabPages collection, and it must be inserted again to show it.
    ''' </summary>
    Friend WithEvents tabSelection As System.Windows.Forms.TabPage
    ''' <summary>
    ''' ProgressBar.Value must stay within Minimum..Maximum, or setting it throws
    ''' ArgumentOutOfRangeException. The same applies to pbar_Seasonal.
    ''' </summary>
    Friend WithEvents pbar As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' Cells can be reached by index or by column Name. The Name is a property of the column object
    ''' and need not match field names such as dSel1, and a lookup by a Name the grid lacks throws
    ''' ArgumentException.
    ''' </summary>
    Friend WithEvents tblSel1 As System.Windows.Forms.DataGridView
    Friend WithEvents cmd_Sel2 As System.Windows.Forms.Button
    Friend WithEvents cmd_Sel1 As System.Windows.Forms.Button
    ''' <summary>
    ''' Assigning SelectedIndex from code raises SelectedIndexChanged just as a user choice does. A
    ''' value outside -1 to Items.Count - 1 throws ArgumentOutOfRangeException: with 4 items, 3 is
    ''' accepted and 4 throws.
    ''' </summary>
    Friend WithEvents box_PS As System.Windows.Forms.ComboBox
    Friend WithEvents mInt_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dSel1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dSel2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dSel3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dsel4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dsel5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents mPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSettings As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A PrintDialog or PrintPreviewDialog works on whatever PrintDocument its Document property
    ''' holds. Declaring these three together does not link them.
    ''' </summary>
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    ''' <summary>
    ''' ShowDialog on a preview dialog renders pages by running the BeginPrint, PrintPage and
    ''' EndPrint handlers of its Document, and printing later runs them again from the start. Any
    ''' page counter carried across PrintPage calls has to be reset in BeginPrint, or a second run
    ''' starts where the first stopped.
    ''' </summary>
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    ''' <summary>
    ''' WithEvents lets handlers bind to PrintPage and related events of this document through
    ''' Handles.
    ''' </summary>
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    ''' <summary>
    ''' One ToolTip component serves many controls. Text is attached per control through SetToolTip,
    ''' and a control that never had text set shows no tip.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' These two RadioButtons follow the same AutoCheck rule as the calculation options: only one
    ''' is checked within a shared container.
    ''' </summary>
    Friend WithEvents opt_SK As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' There is no group object to ask which option is chosen. Reading the choice means testing
    ''' Checked on each button, and if neither was ever checked both read False.
    ''' </summary>
    Friend WithEvents opt_TK As System.Windows.Forms.RadioButton
    Friend WithEvents lbl_info As System.Windows.Forms.Label
    Friend WithEvents m_CheckUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lbl_Title As System.Windows.Forms.Label
    Friend WithEvents ck_suggestP As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' SizeMode decides how the image fits. Normal draws from the top left and clips, Zoom keeps
    ''' the aspect ratio inside the box, and StretchImage fills the box and may distort.
    ''' </summary>
    Friend WithEvents pBox_AppEnvelope As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_tabOut As System.Windows.Forms.Label
    Friend WithEvents lbl_note As System.Windows.Forms.Label
    Friend WithEvents lbl_titleNote As System.Windows.Forms.Label
    Friend WithEvents mOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mHelp As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Items can hold any object. The shown text is its ToString unless DisplayMember is set, and
    ''' SelectedItem returns the object itself, so it must be cast back to the stored type before
    ''' use.
    ''' </summary>
    Friend WithEvents box_FGas As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' A DataVisualization Chart draws whatever its Series hold when it repaints. Points added to a
    ''' series stay there until that series is cleared.
    ''' </summary>
    Friend WithEvents ph_Chart As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents ud_B_IHEOH As System.Windows.Forms.NumericUpDown
    Friend WithEvents ud_FgbOH As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_FgbOH As System.Windows.Forms.Label
    Friend WithEvents ck_AC As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_QAC As System.Windows.Forms.Label
    Friend WithEvents ud_E_QAC As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_ACpt As System.Windows.Forms.Label
    Friend WithEvents ck_FGBIHE As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_PIdiagram As System.Windows.Forms.Label
    Friend WithEvents lbl_appEnvelope As System.Windows.Forms.Label
    ''' <summary>
    ''' Changing Text during a long loop on the UI thread does not repaint until messages are
    ''' processed. A running count only appears if the label is refreshed, for example with Refresh,
    ''' inside the loop.
    ''' </summary>
    Friend WithEvents lbl_iter As System.Windows.Forms.Label
    Friend WithEvents ck_extLiqSC As System.Windows.Forms.CheckBox
    Friend WithEvents ud_extLiqSC As System.Windows.Forms.NumericUpDown
    Friend WithEvents mAppEnvelope As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents box_FGBIHE As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_IHEOHE As System.Windows.Forms.Label
    Friend WithEvents ud_E_IHEOH As System.Windows.Forms.NumericUpDown
    Friend WithEvents ck_E_IHEOH As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' With AutoSize True a Label grows to fit its Text; with AutoSize False, text that does not
    ''' fit is clipped at the control's edge.
    ''' </summary>
    Friend WithEvents lbl_clickToZom As System.Windows.Forms.Label
    Friend WithEvents ud_T3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ud_T2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ud_T1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_T2 As System.Windows.Forms.Label
    Friend WithEvents lbl_T3 As System.Windows.Forms.Label
    Friend WithEvents lbl_T1 As System.Windows.Forms.Label
    Friend WithEvents lbl_ctrlHP As System.Windows.Forms.Label
    Friend WithEvents ud_RefAC As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_RefLT As System.Windows.Forms.Label
    Friend WithEvents ud_refLT As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_RefMT As System.Windows.Forms.Label
    Friend WithEvents ud_RefMT As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmd_StartSeasCalc As System.Windows.Forms.Button
    Friend WithEvents cmd_Seasonal As System.Windows.Forms.Button
    ''' <summary>
    ''' Assigning SelectedTab or SelectedIndex from code raises Selecting, Deselecting and
    ''' SelectedIndexChanged like a user click. Setting e.Cancel in Selecting keeps the current
    ''' page.
    ''' </summary>
    Friend WithEvents tab_Seasonal As System.Windows.Forms.TabControl
    Friend WithEvents tab_PI As System.Windows.Forms.TabPage
    Friend WithEvents Tab_SeasCalc As System.Windows.Forms.TabPage
    Friend WithEvents box_refCity As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_refCity As System.Windows.Forms.Label
    Friend WithEvents ud_scCond As System.Windows.Forms.NumericUpDown
    Friend WithEvents ud_apGC As System.Windows.Forms.NumericUpDown
    Friend WithEvents ud_apCond As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_scCond As System.Windows.Forms.Label
    Friend WithEvents lbl_apGC As System.Windows.Forms.Label
    Friend WithEvents lbl_apCond As System.Windows.Forms.Label
    Friend WithEvents tabSeasResults As System.Windows.Forms.TabPage
    ''' <summary>
    ''' To map a counter i from 0 to N onto Maximum 100, i * 100 \ N stays within 0 to 100. For N =
    ''' 400 and i = 398 it gives 99, while CInt(i * 100 / N) gives 100, because 99.5 rounds to the
    ''' even 100.
    ''' </summary>
    Friend WithEvents pbar_Seasonal As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' Rows.Add with a list of values fills cells by column Index, which can differ from the
    ''' on-screen DisplayIndex order.
    ''' </summary>
    Friend WithEvents tbl_Seasonal As System.Windows.Forms.DataGridView
    Friend WithEvents tbl_seasYearResults As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' The declaration order of these column fields does not set their on-screen order. A
    ''' DataGridView lays out columns by DisplayIndex, which starts from the order they were added
    ''' to its Columns collection.
    ''' </summary>
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ud_ToutHR2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ud_ToutHR1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_ToutHR1 As System.Windows.Forms.Label
    ''' <summary>
    ''' A TabControl placed inside a TabPage of another keeps its own SelectedIndex. Switching the
    ''' outer page does not reset which inner page is shown.
    ''' </summary>
    Friend WithEvents tabSeasonalResults As System.Windows.Forms.TabControl
    Friend WithEvents TabSystem As System.Windows.Forms.TabPage
    Friend WithEvents tabMT As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Reading a cell by row and column index throws ArgumentOutOfRangeException when either index
    ''' is past the end, so reads from a grid just emptied with Rows.Clear must check Rows.Count
    ''' first.
    ''' </summary>
    Friend WithEvents tbl_Seasonal_MT As System.Windows.Forms.DataGridView
    Friend WithEvents tabLT As System.Windows.Forms.TabPage
    Friend WithEvents tabEco As System.Windows.Forms.TabPage
    Friend WithEvents tbl_Seasonal_LT As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' DefaultCellStyle.Format changes only the shown text. With Format "N2", a cell Value of
    ''' 3.14159 displays as 3.14, but Value still returns 3.14159; FormattedValue gives the
    ''' displayed text.
    ''' </summary>
    Friend WithEvents DataGridViewTextBoxColumn16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn44 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn19 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn20 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn21 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn22 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Automatic sorting compares the cell values themselves. When they are strings, "10" sorts
    ''' before "9", so numbers meant to sort numerically must be stored as numbers.
    ''' </summary>
    Friend WithEvents mLT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn23 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn24 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn25 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn26 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn27 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn28 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tbl_Seasonal_ECO As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn17 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn18 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn29 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn30 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn31 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn32 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn33 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn34 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn35 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn37 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents mECO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn38 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn39 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn40 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn41 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn42 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn43 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Like every NumericUpDown here, its Value is a Decimal limited to Minimum..Maximum.
    ''' </summary>
    Friend WithEvents ud_TambStep As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_TambStep As System.Windows.Forms.Label
    ''' <summary>
    ''' VB identifiers ignore case, so Ud_minLoadFractionMT and ud_minLoadFractionMT name the same
    ''' field, and no second field with the other spelling can exist in this class. The same holds
    ''' for Ud_minLoadFractionLT.
    ''' </summary>
    Friend WithEvents Ud_minLoadFractionMT As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' Minimum and Maximum bound each box alone and nothing links one box to another. A pair such
    ''' as 25 in one and 10 in the other is accepted in either order.
    ''' </summary>
    Friend WithEvents ud_minLoadAmbTempMT As System.Windows.Forms.NumericUpDown
    Friend WithEvents ud_NomLoadAmbTempMT As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_minLoadFractionMT As System.Windows.Forms.Label
    Friend WithEvents lbl_TambProgMT As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lbl_minLoadTMT As System.Windows.Forms.Label
    Friend WithEvents MT_TGC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents mMT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents mFGB As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SHmix As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Bilancio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nFS1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nVS1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents f1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nFS2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nVS2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents f2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lbl_legItemClick As System.Windows.Forms.Label
    Friend WithEvents lbl_titleSeasRes As System.Windows.Forms.Label
    Friend WithEvents ck_2HR As System.Windows.Forms.CheckBox
    Friend WithEvents ck_1HR As System.Windows.Forms.CheckBox
    Friend WithEvents ud_Q2HR As System.Windows.Forms.NumericUpDown
    Friend WithEvents ud_Q1HR As System.Windows.Forms.NumericUpDown
    Friend WithEvents ck_Ejector As System.Windows.Forms.CheckBox
    Friend WithEvents tabEjector As System.Windows.Forms.TabPage
    Friend WithEvents tbl_Seasonal_Ejector As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' Only the selected page is drawn, but controls on every page exist and hold values at once.
    ''' Values set on an unselected page are still there when the user switches to it.
    ''' </summary>
    Friend WithEvents Tab_seasInput As System.Windows.Forms.TabControl
    Friend WithEvents tabMTInput As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Items.Clear on a ComboBox with a selection resets SelectedIndex to -1 and raises
    ''' SelectedIndexChanged, so a handler can run with nothing selected.
    ''' </summary>
    Friend WithEvents box_LoadProfileMT As System.Windows.Forms.ComboBox
    Friend WithEvents tabLTInput As System.Windows.Forms.TabPage
    Friend WithEvents box_LoadProfileLT As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_minLoadFractionLT As System.Windows.Forms.Label
    Friend WithEvents lbl_TambProgLT As System.Windows.Forms.Label
    Friend WithEvents ud_NomLoadAmbTempLT As System.Windows.Forms.NumericUpDown
    Friend WithEvents ud_minLoadAmbTempLT As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_minLoadTLT As System.Windows.Forms.Label
    Friend WithEvents Ud_minLoadFractionLT As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tabACInput As System.Windows.Forms.TabPage
    Friend WithEvents lbl_tEvaAC As System.Windows.Forms.Label
    Friend WithEvents ud_tEvaAC As System.Windows.Forms.NumericUpDown
    Friend WithEvents box_LoadProfileAC As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_minLoadFractionAC As System.Windows.Forms.Label
    Friend WithEvents lbl_TambProgAC As System.Windows.Forms.Label
    Friend WithEvents ud_NomLoadAmbTempAC As System.Windows.Forms.NumericUpDown
    Friend WithEvents ud_minLoadAmbTempAC As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_minLoadTAC As System.Windows.Forms.Label
    Friend WithEvents ud_minLoadFractionAC As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents tabHR1Input As System.Windows.Forms.TabPage
    Friend WithEvents box_LoadProfileHR1 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_minLoadFractionHR1 As System.Windows.Forms.Label
    Friend WithEvents lbl_TambProgHR1 As System.Windows.Forms.Label
    Friend WithEvents ud_NomLoadAmbTempHR1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ud_minLoadAmbTempHR1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_minLoadTHR1 As System.Windows.Forms.Label
    Friend WithEvents ud_minLoadFractionHR1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents tabHR2Input As System.Windows.Forms.TabPage
    Friend WithEvents box_LoadProfileHR2 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_minLoadFractionHR2 As System.Windows.Forms.Label
    Friend WithEvents lbl_TambProgHR2 As System.Windows.Forms.Label
    Friend WithEvents ud_NomLoadAmbTempHR2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ud_minLoadAmbTempHR2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_minLoadTHR2 As System.Windows.Forms.Label
    Friend WithEvents ud_minLoadFractionHR2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lbl_ToutHR2 As System.Windows.Forms.Label
    Friend WithEvents lbl_TinHR1 As System.Windows.Forms.Label
    Friend WithEvents ud_TinHR1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ud_TinHR2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_TinHR2 As System.Windows.Forms.Label
    Friend WithEvents ud_minAmbTempONAC As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_minAmbTempONAC As System.Windows.Forms.Label
    Friend WithEvents ud_maxAmbTempONHR1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_maxAmbTempONHR1 As System.Windows.Forms.Label
    Friend WithEvents ud_maxAmbTempONHR2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_maxAmbTempONHR2 As System.Windows.Forms.Label
    Friend WithEvents ck_ACSeas As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' A group of RadioButtons can have none checked. Nothing selects one by default unless it is
    ''' set, and assigning Checked = False from code leaves the group empty.
    ''' </summary>
    Friend WithEvents opt_Calc_4 As System.Windows.Forms.RadioButton
    Friend WithEvents cmd_exportSeasResults As System.Windows.Forms.Button
    Friend WithEvents ud_1MT_step2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ud_1MT_step1 As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' Hiding this page's header needs the same removal from TabPages as any other page, since
    ''' TabPage.Visible does not affect the tab strip.
    ''' </summary>
    Friend WithEvents tabWps As System.Windows.Forms.TabPage
    Friend WithEvents tbl_Seasonal_Wps As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents ud_E_step2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ud_E_step1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents SeasRes As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ud_entrRatio As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_entrRatio As System.Windows.Forms.Label
    Friend WithEvents lbl_Capa1 As System.Windows.Forms.Label
    ''' <summary>
    ''' Increment can be a fraction such as 0.1D. The arrows then add it exactly, because Decimal
    ''' holds tenths without binary error: ten presses from 0 give exactly 1.0.
    ''' </summary>
    Friend WithEvents ud_1MT_Capa2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ud_1MT_Capa1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_CapaE As System.Windows.Forms.Label
    Friend WithEvents ud_E_Capa2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ud_E_Capa1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents xx1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents x2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents x3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents x4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents x5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents x6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents x7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents x8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents x9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lbl_weatherSource As System.Windows.Forms.Label
    Friend WithEvents s1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents s2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents s3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents s4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents s5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents s6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents s7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ck_E_CapaFlex As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' A PictureBox cannot take focus, so its Click comes only from the mouse and never from the
    ''' keyboard.
    ''' </summary>
    Friend WithEvents pBox_infoSeasonal As System.Windows.Forms.PictureBox
    Friend WithEvents pBox_infoLoadMT As System.Windows.Forms.PictureBox
    Friend WithEvents pBox_infoLoadLT As System.Windows.Forms.PictureBox
    Friend WithEvents pBox_infoLoadAC As System.Windows.Forms.PictureBox
    Friend WithEvents pBox_infoLoadHR1 As System.Windows.Forms.PictureBox
    Friend WithEvents pBox_infoLoadHR2 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' A ComboBox with no selection reports SelectedIndex -1.
    ''' </summary>
    Friend WithEvents box_MTExcessControl As System.Windows.Forms.ComboBox
    Friend WithEvents pBox_InfoEvaMT As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_MTExcessControl As System.Windows.Forms.Label
    Friend WithEvents ud_P3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_p3 As System.Windows.Forms.Label
    Friend WithEvents ck_IHEOHB As System.Windows.Forms.CheckBox
    Friend WithEvents ck_IHEOHM As System.Windows.Forms.CheckBox
    Friend WithEvents ud_M_IHEOH As System.Windows.Forms.NumericUpDown
    Friend WithEvents pBox_Seasonaldescription As System.Windows.Forms.PictureBox
    Friend WithEvents pBox_Seasonaldescription2 As System.Windows.Forms.PictureBox
    Friend WithEvents box_GCtype As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Assigning Value to a Double, as TambEcoON is typed, needs no explicit conversion, because VB
    ''' treats Decimal to Double as widening. Digits beyond about 15 significant ones can still be
    ''' lost.
    ''' </summary>
    Friend WithEvents ud_E_tambEcoON As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_TambEcoON As System.Windows.Forms.Label
    Friend WithEvents tabHE As System.Windows.Forms.TabPage
    ''' <summary>
    ''' When AllowUserToOrderColumns is True the user can drag columns, which changes DisplayIndex
    ''' only. Code reading cells by Index or Name still finds the same data.
    ''' </summary>
    Friend WithEvents tbl_Seasonal_HE As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents plift As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Entr_ratio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents mEjector As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents mMotiveEj As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents mDischargeEj As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LT_ora As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LT_Tamb As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LT_TGCTcond As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LT_Tcond As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LT_Pgc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LT_Pmd As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LT_QLT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LT_Pads As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LT_COP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LT_SHsuction As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LT_TDisch As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LT_mLT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LT_nFS1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LT_nVS1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LT_f1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LT_nFS2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LT_nVS2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LT_f2 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' With CheckOnClick True a ToolStripMenuItem toggles Checked on each click; without it,
    ''' Checked changes only when code sets it.
    ''' </summary>
    Friend WithEvents mUnits As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A hidden label keeps its Text. Showing it again without resetting Text displays the last
    ''' message it held.
    ''' </summary>
    Friend WithEvents lbl_msgAttention As System.Windows.Forms.Label
    Friend WithEvents HE_ora As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HE_Tamb As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HE_TGCout As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HE_Tcond As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HE_Pgc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HE_Pmd As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HE_FGBSH As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HE_ESH As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HE_IHEMT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HE_IHELT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HE_DeSH As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tblInfo As System.Windows.Forms.DataGridView
    Friend WithEvents Infotext As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ECO_ora As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ECO_Tamb As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ECO_TGCTcond As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ECO_Tcond As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ECO_Pgc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ECO_Pmd As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' A text box column shows a Boolean value as the text True or False; showing a box to tick
    ''' needs a DataGridViewCheckBoxColumn instead.
    ''' </summary>
    Friend WithEvents ECO_Transcritical As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ECO_ECOStatus As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ECO_QAC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ECO_Pads As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ECO_SHsuction As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ECO_TDisch As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ECO_mECO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ECO_mFGB As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ECO_nFS1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ECO_nCapa1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ECO_StepCapa1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ECO_nVS1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ECO_f1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ECO_nFS2 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Cell values keep the type they were given. A stored Double stays numeric for sorting and
    ''' Format strings, while a stored ToString result makes the cell hold text that sorts and
    ''' formats as text.
    ''' </summary>
    Friend WithEvents ECO_nCapa2 As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
