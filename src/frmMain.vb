Option Strict Off
Option Explicit On

Imports LibSpacejockWin.Common
Imports System.Security.Cryptography


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Contained components are disposed only on an explicit Dispose, never from the finalizer,
        ' where they may already have been finalized.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call sits outside the If so it runs on both paths, including finalization, and
        ' the form's own resources are still released there.
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' This field has no WithEvents, so no Handles clause can attach to it.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' These four items are Public while the controls below are Friend. Since the class itself is
    ''' Friend, neither is reachable from outside the assembly.
    ''' </summary>
    Public WithEvents mnuNewProject As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuOpenProject As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents pbarproj As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuSaveProject As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbFTPProgress As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents CreateMultipleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FixupAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents RemoveTagsFromSelectedTemplatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdClearFilter As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AddKeywordsToSelectedTemplatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemoveKeywordFromSelectedTemplatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListFiles As LibSpacejockControls.CustomControls.SJList

    Const Modulename As String = "frmMain"
    ''' <summary>
    ''' Like every Boolean field in Visual Basic, these flags start as False.
    ''' </summary>
    Dim SuppressChange As Boolean
    Dim UploadError As Boolean
    Dim StopUploading As Boolean
    Dim StopCompiling As Boolean
    ''' <summary>
    ''' Starting with an empty string means this key is never Nothing, even before any item has been
    ''' recorded.
    ''' </summary>
    Dim TopItemKey As String = ""

    ''' <summary>
    ''' In this form, /AUTO takes one project file, and the bracketed /GEN part with its list of
    ''' template files may be left out.
    ''' </summary>
    Dim UsageString As String = "Usage: yGen2 /AUTO project.ygen2 [/GEN TemplateFile1 TemplateFile2 ...]"

    ''' <summary>
    ''' Unlike TopItemKey, this has no initializer, so it starts as Nothing rather than an empty
    ''' string.
    ''' </summary>
    Dim RunOnExit As String

    ''' <summary>
    ''' Every control field above stays Nothing until InitializeComponent assigns it, so no control
    ''' may be touched before this call in New.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        ' Mono moves the Keyword Generator buttons with the tab page but not the suggestions box
        ' above them, which then covers them; the box is kept ending 6 px above the buttons.
        If Type.GetType("Mono.Runtime") IsNot Nothing Then AddHandler cmdSuggest.Move, Sub() txtSuggested.Height = cmdSuggest.Top - 6 - txtSuggested.Top
    End Sub

End Class
