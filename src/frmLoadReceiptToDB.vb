' A partial Windows Forms class for loading receipt (Z) files into a database. It declares the
' controls for picking store, box, Z level, database type, date range and receipt folder, along
' with progress bars, a file watcher, a background worker and an auto-close timer. It holds public
' state about Z files: a folder listing, lists and arrays of selected files, and a fixed-size
' record of already loaded entries with its next index. ArrayZPathFiles rescans the folder each
' time it is read, so it never holds a stale copy.
Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmLoadReceiptToDB
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose call. components stays Nothing
            ' when the designer added no components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Running this in Finally means the base form is disposed even if disposing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These fields are WithEvents, so any Handles clauses are rewired whenever a field is assigned
    ''' a new control.
    ''' </summary>
    Friend WithEvents lblStoreNum As System.Windows.Forms.Label
    Friend WithEvents cbStoreNum As System.Windows.Forms.ComboBox
    Friend WithEvents cbBoxNum As System.Windows.Forms.ComboBox
    Friend WithEvents lblBoxNum As System.Windows.Forms.Label
    Friend WithEvents lblZlvl As System.Windows.Forms.Label
    Friend WithEvents cbZlvl As System.Windows.Forms.ComboBox
    Friend WithEvents gbInfo As System.Windows.Forms.GroupBox
    Friend WithEvents gbTimePeriod As System.Windows.Forms.GroupBox
    Friend WithEvents dtToDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblToDate As System.Windows.Forms.Label
    Friend WithEvents dtFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblFromDate As System.Windows.Forms.Label
    Friend WithEvents gbReceiptsPath As System.Windows.Forms.GroupBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents txtReceiptPath As System.Windows.Forms.TextBox
    Friend WithEvents btnLoadReceiptToDB As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents fbdReceiptsPath As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents rdbNoRemPath As System.Windows.Forms.RadioButton
    Friend WithEvents rdbYesRemPath As System.Windows.Forms.RadioButton
    Friend WithEvents lblRemPath As System.Windows.Forms.Label
    Friend WithEvents btnRestoreZsPath As System.Windows.Forms.Button
    Friend WithEvents gbSettings As System.Windows.Forms.GroupBox
    Friend WithEvents lblMoveZtoTranfered As System.Windows.Forms.Label
    Friend WithEvents rdbNoMoveZ As System.Windows.Forms.RadioButton
    Friend WithEvents rdbYesMoveZ As System.Windows.Forms.RadioButton
    Friend WithEvents cbDBtype As System.Windows.Forms.ComboBox
    Friend WithEvents lblDBtype As System.Windows.Forms.Label
    Friend WithEvents chkTimePeriod As System.Windows.Forms.CheckBox
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents pbFileProgress As System.Windows.Forms.ProgressBar
    Friend WithEvents pbOverallProgress As System.Windows.Forms.ProgressBar
    Friend WithEvents lblOverallProgress As System.Windows.Forms.Label
    Friend WithEvents lblFileProgress As System.Windows.Forms.Label
    Friend WithEvents lblpbOverallProgress As System.Windows.Forms.Label
    Friend WithEvents lblpbFileProgress As System.Windows.Forms.Label
    Friend WithEvents fswFiles As System.IO.FileSystemWatcher
    Friend WithEvents bgwLoadZtoDB As System.ComponentModel.BackgroundWorker
    Friend WithEvents lblCurrentFile As System.Windows.Forms.Label
    Friend WithEvents lblCurrentlyWorkingOn As System.Windows.Forms.Label
    Friend WithEvents btnClearDatabase As System.Windows.Forms.Button
    Friend WithEvents tmrAutoClose As System.Windows.Forms.Timer

    Public strLanguage_LoadReceiptToDB() As String
    Public Open As Boolean = False
    ''' <summary>
    ''' VB array bounds are upper bounds, so this array has 501 slots, indices 0 through 500.
    ''' AlreadyLoadedIndex starts at slot 0.
    ''' </summary>
    Public AlreadyLoaded(500) As Integer
    Public AlreadyLoadedIndex As Integer = 0
    Public ZFiles() As String 'array with the Z files
    Public lstSelectedZFiles As New List(Of String)
    Public lstZFiles As New List(Of String)
    ''' <summary>
    ''' This TextBox is created here but is not added to the form's Controls in this code.
    ''' </summary>
    Public txtSelectedZFiles As New TextBox
    Public strSelectedZFiles() As String 'array with the selected files


    ''' <summary>
    ''' The Z files in the receipt folder (the extensions of ZsFileExt(POSKindNum)). The folder is
    ''' read each time, so the list is right whether or not the window was ever loaded.
    ''' </summary>
    Public ReadOnly Property ArrayZPathFiles As String()
        Get
            ' An empty or Nothing strZPath falls back to strDefZPath. For example, if strZPath is
            ' "", the default folder is scanned.
            Dim Folder As String = If(String.IsNullOrEmpty(strZPath), strDefZPath, strZPath)
            ' A missing folder yields an empty array, so GetFiles never throws
            ' DirectoryNotFoundException here.
            If Not IO.Directory.Exists(Folder) Then Return New String() {}
            ' GetFiles lists only the top level of the folder. Each path's extension is checked
            ' with isContained against ZsFileExt(POSKindNum), and ToArray builds a new array on
            ' every read.
            Return IO.Directory.GetFiles(Folder).Where(Function(f) isContained(GetExt(f), ZsFileExt(POSKindNum), True)).ToArray
        End Get
    End Property

    Private ProtectSelctIStore As Boolean = False
    Private ProtectSelctIBox As Boolean = False
    Private protectGeneral As Boolean = False
    ''' <summary>
    ''' With no initializer, this flag starts False, the same as the three flags above.
    ''' </summary>
    Private isNotifyingForFileChange As Boolean
    ''' <summary>
    ''' InitializeComponent must run first so the WithEvents control fields exist before any other
    ''' setup touches them.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

End Class
