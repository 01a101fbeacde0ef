' Declares the main window as a designer-managed partial class, with a field for each button,
' label, radio button, panel, group box, menu item and file dialog the window shows. Every control
' field is declared WithEvents, so handlers elsewhere in the class can bind to it with Handles
' clauses. Those bindings follow the field: assigning a new control moves the handlers to it. The
' constructor builds the controls, and Dispose releases the component container before handing off
' to the base form's own cleanup.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend scope lets any code in the same assembly reach these controls directly. Reassigning
    ''' one of these WithEvents fields detaches its handlers from the old control and attaches them
    ''' to the new one.
    ''' </summary>
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    ''' <summary>
    ''' Radio buttons uncheck each other only within the same parent container. Moving one of these
    ''' into a different panel or group box changes which others it clears when selected.
    ''' </summary>
    Friend WithEvents Msconfig As System.Windows.Forms.RadioButton
    Friend WithEvents mycomp As System.Windows.Forms.RadioButton
    Friend WithEvents context As System.Windows.Forms.RadioButton
    Friend WithEvents taskscr As System.Windows.Forms.RadioButton
    Friend WithEvents chtask As System.Windows.Forms.RadioButton
    Friend WithEvents chksrc As System.Windows.Forms.RadioButton
    Friend WithEvents cpanel As System.Windows.Forms.RadioButton
    Friend WithEvents foldchk As System.Windows.Forms.RadioButton
    Friend WithEvents chrun As System.Windows.Forms.RadioButton
    Friend WithEvents ckcmd As System.Windows.Forms.RadioButton
    Friend WithEvents chreg As System.Windows.Forms.RadioButton
    Friend WithEvents search As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    ''' <summary>
    ''' The order of these menu item declarations has no effect on menu layout or nesting.
    ''' </summary>
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SafeModeRestoreToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WindowsXPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditHostsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditIniSysInfToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HostsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NetworkToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ServicesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProtocolToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GpeditmscToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RegeditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MsconfigToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TaskManagerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GetHelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RaymondccForumToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReEnableDiscussionPageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VisitTelsalorHomeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The file dialog is a component rather than a visible control, so it takes no space on the
    ''' form surface.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ResetFilesFolderAttributesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WindowsVistaSevenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RepairExplorerexeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ScanAndDeleteAutoruninfToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RepairDesktopIconsBackgroupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UnHideDrivesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UpdatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckForUpdatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Becomes True during construction, before the constructor body calls InitializeComponent.
    ''' </summary>
    Private checkedstate As Boolean = True

    ''' <summary>
    ''' Any code added here must follow InitializeComponent, so that the controls it creates already
    ''' exist before they are used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components can be Nothing, hence the check. When disposing is False the call comes
            ' from finalization, and other managed objects must not be touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form still releases its window handle and child
            ' controls even if disposing the container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
