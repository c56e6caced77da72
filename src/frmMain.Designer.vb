<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents btnReadTagsStartStop As System.Windows.Forms.Button
    Friend WithEvents txtItemNumber As System.Windows.Forms.TextBox
    Friend WithEvents btnWriteTag As System.Windows.Forms.Button
    Friend WithEvents lblItemNumber As System.Windows.Forms.Label
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents tsslRG900Status As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblNextTagId As System.Windows.Forms.Label
    Friend WithEvents btnOptions As System.Windows.Forms.Button
    Friend WithEvents btnTagInitStartStop As System.Windows.Forms.Button
    Friend WithEvents tsslCurrentShift As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblMessageValue As System.Windows.Forms.Label
    Friend WithEvents lblResult As System.Windows.Forms.Label
    Friend WithEvents lblLastTagId As System.Windows.Forms.Label
    Friend WithEvents lblResultValue As System.Windows.Forms.Label
    Friend WithEvents tsslHostStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblNextTagIdValue As System.Windows.Forms.Label
    Friend WithEvents lblLastTagIdValue As System.Windows.Forms.Label
    Friend WithEvents lblSeparator1 As System.Windows.Forms.Label
    Friend WithEvents lblSeparator2 As System.Windows.Forms.Label
    Friend WithEvents txtComment As System.Windows.Forms.TextBox
    Friend WithEvents lblComment As System.Windows.Forms.Label
    Friend WithEvents txtQuantity As System.Windows.Forms.TextBox
    Friend WithEvents lblQuantity As System.Windows.Forms.Label
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents lblCountStatus As System.Windows.Forms.Label
    Friend WithEvents chkTagRewriteMode As System.Windows.Forms.CheckBox
    Friend WithEvents btnClearInventory As System.Windows.Forms.Button
    Friend WithEvents tmrInventoryColorUpdate As System.Windows.Forms.Timer
    Friend WithEvents tbcModes As System.Windows.Forms.TabControl
    Friend WithEvents tbpTagInitializing As System.Windows.Forms.TabPage
    Friend WithEvents tbpReadTags As System.Windows.Forms.TabPage
    Friend WithEvents lvwInventory As System.Windows.Forms.ListView
    Friend WithEvents colTagId As System.Windows.Forms.ColumnHeader
    Friend WithEvents colCount As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblItemNumDescription As Label
    Friend WithEvents lblReadTagCount As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents pbRead As System.Windows.Forms.ProgressBar

    Private Const ItemNumberPattern As String = "^[A-Z][0-9]{7,12}$"
    Private Const TagIdPattern As String = "^[A-Z][0-9]{7,12}$"
    Private Const PrefixedItemNumberPattern As String = "^[0-9]{2}[A-Z][0-9]{7,12}$"
    Private Const TagPrefixPattern As String = "^[WXTP][0-9]{7,12}$"
    Private Const PrefixedTagPattern As String = "^[0-9]{2}[WXTP][0-9]{7,12}$"

    Private _formValidator As RenleTro.Windows.Forms.FormValidator
    Private _readerControl As RenleTro.RFID.ThingMagic.M5eControl
    Private _hostControl As RenleTro.CabineTRACK.Lordezo.HostControl
    Private _runMode As frmMain.RunModes
    Private _isWritePending As Boolean
    Private _comment As String
    Private _itemCount As Integer
    Private _isFilterEnabled As Boolean
    Private _writtenCount As Integer
    Private _readTagCount As Integer
    Private _currentTag As RenleTro.CabineTRACK.CALVENEX.IAWCTag
    Private _shiftManager As ShiftManager
    Private _tagManager As TagManager
End Class
