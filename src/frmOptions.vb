Imports Westwind.Utilities
Imports RenleTro.CabineTRACK.Lordezo
Imports RenleTro.Windows.Forms
Imports RenleTro.CabineTRACK.CALVENEX
Imports RenleTro.RFID.ThingMagic
Imports RenleTro.Util
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmOptions
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents btnSecurity As System.Windows.Forms.Button
    Friend WithEvents btnRG900RFID As System.Windows.Forms.Button
    Friend WithEvents btnShifts As System.Windows.Forms.Button
    Friend WithEvents btnTagData As System.Windows.Forms.Button
    Friend WithEvents btnGeneral As System.Windows.Forms.Button
    Friend WithEvents btnSQLTest As System.Windows.Forms.Button
    Friend WithEvents cboProcessCode As System.Windows.Forms.ComboBox
    Friend WithEvents lblProcessCode As System.Windows.Forms.Label
    Friend WithEvents chkUseSimpleItemNumValidation As System.Windows.Forms.CheckBox
    Friend WithEvents grpSQLLogin As System.Windows.Forms.GroupBox
    Friend WithEvents pnlHostSQLLogin As System.Windows.Forms.Panel
    Friend WithEvents txtHostSQLUser As System.Windows.Forms.TextBox
    Friend WithEvents lblHostSQLUser As System.Windows.Forms.Label
    Friend WithEvents lblHostSQLPassword As System.Windows.Forms.Label
    Friend WithEvents txtHostSQLPassword As System.Windows.Forms.TextBox
    Friend WithEvents cbHostUseSQLLogin As System.Windows.Forms.CheckBox
    Friend WithEvents txtHostSqlInitialCatalog As System.Windows.Forms.TextBox
    Friend WithEvents lblHostSqlInitialCatalog As System.Windows.Forms.Label
    Friend WithEvents txtHostSQLDataSource As System.Windows.Forms.TextBox
    Friend WithEvents lblHostSQLDataSource As System.Windows.Forms.Label

#Region "Declarations"
    ''' <summary>
    ''' The constructor sets this from its argument. Dispose here only releases _components and
    ''' calls the base, so it never disposes this reader control.
    ''' </summary>
    Protected mReaderCtrl As M5eControl
    Protected mProcCodes As SortedList(Of Int32, RenleTro.CabineTRACK.CALVENEX.ProcessCodes)
    Private _activeTabPage As System.Windows.Forms.TabPage = Nothing
    ''' <summary>
    ''' This value from My.Settings lasts only until the constructor runs, which replaces it with
    ''' the opposite of the ViewOnly argument. After construction the flag follows the caller, not
    ''' the test-mode setting.
    ''' </summary>
    Private _enabledFlag As Boolean = My.Settings.boolTestMode
    Private _validator As FormValidator
    Private _lastConnectionString As String = ""

#End Region 'Declarations

#Region "Constructors..."
    ''' <summary>
    ''' The reader control and the view-only flag come from the caller. InitializeComponent must run
    ''' first, because the controls that the settings are loaded into are created there and are
    ''' Nothing before it.
    ''' </summary>
    Public Sub New(ByVal ReaderCtrl As M5eControl, ByVal ViewOnly As Boolean)


        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mReaderCtrl = ReaderCtrl
        _enabledFlag = Not ViewOnly

    End Sub
#End Region 'Constructors...

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only when disposing is True, that is, when called through
        ' Dispose rather than from the finalizer. On the finalizer path other managed objects may
        ' already be gone.
        If disposing Then
            ' _components can be Nothing when the designer added nothing that needs a container,
            ' so the check avoids a NullReferenceException.
            If Not (_components Is Nothing) Then
                _components.Dispose()
            End If
        End If
        ' The base call runs on both paths and whether or not _components exists, so the form's
        ' own handle and child controls are always released.
        MyBase.Dispose(disposing)
    End Sub

End Class
