Option Explicit On
Imports System.IO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmDocument
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' These three dialogs are declared without WithEvents, so no Handles clause can bind to their
    ''' events. Being Public, they can be reached from outside this form.
    ''' </summary>
    Public dlgCommonDialogOpen As System.Windows.Forms.OpenFileDialog
    Public dlgCommonDialogSave As System.Windows.Forms.SaveFileDialog
    Public dlgCommonDialogFont As System.Windows.Forms.FontDialog
    'Settings and text used when printing the document
    Public PrintPageSettings As New System.Drawing.Printing.PageSettings
    ''' <summary>
    ''' This is a Private field, so only code in this class can set or read the text to print.
    ''' </summary>
    Private StringToPrint As String
#Region "Most Recently Used File List"
#End Region
    ''' <summary>
    ''' The debugger steps over members marked this way, so breakpoints placed inside them may be
    ''' skipped when stepping.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        ' The base Form must be constructed before any control is created. In Visual Basic,
        ' instance field initializers run right after MyBase.New(), so PrintPageSettings already
        ' exists when InitializeComponent runs. Every WithEvents field stays Nothing until
        ' InitializeComponent assigns it.
        MyBase.New()
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only on an explicit Dispose call. On the finalizer path it is False,
        ' and other managed objects must not be touched because they may already be finalized.
        If Disposing Then
            ' The components container can be Nothing, so it is checked before use. Disposing it
            ' disposes every component that was added to it.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' The base call runs whether Disposing is True or False, so the form's own resources and
        ' window handle are released on both paths.
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
End Class
