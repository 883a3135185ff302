' Declares the controls and per-instance state of a Windows Forms drawing window: a tooltip, an
' open-file dialog, menu items, separators, toolbar buttons and a toolbar progress bar, plus
' scratch coordinates, counters and three flags. It imports the VECAD ActiveX libraries alongside
' WMI and COM interop namespaces. Each control field here stays Nothing until an instance is
' assigned to it.
Imports AxVECAD_OCXLib
Imports VECAD_OCXLib
Imports System.Management
Imports System.Runtime.InteropServices
Imports CalviMex.Module1
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmDrawing
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Public, unlike the WithEvents controls below, so any code holding the form can read or
    ''' replace it, but it cannot appear in a Handles clause.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Without WithEvents, events from this dialog can only be wired with AddHandler.
    ''' </summary>
    Public dlgCommonDialogOpen As System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' Each WithEvents field from here down can be named in Handles clauses; assigning a new
    ''' control moves those handlers to it, and setting the field to Nothing detaches them.
    ''' </summary>
    Friend WithEvents ToolStripSeparator22 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuChonduongdut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbTopPoints As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuSuadongmuc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator23 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPolylinetoDM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGhepnoiDM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuThaydoinhan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuThaydoidocaoDM As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A ToolStripProgressBar is shown only once it is added to a strip's items, not placed
    ''' directly on the form.
    ''' </summary>
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents _tbLayer_Order As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbTopOpenR As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelPoint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelPolyline As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelDistance As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelRec As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelID As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelUserdata As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelText As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator24 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSelPolygon As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSelLayerCur As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuVematcat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuLuuMoHinhDraw As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLuuMoHinhFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator25 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuImportTIN As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuChuyendoi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuKLOvuong As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator26 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuRaidiem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator27 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuNanghacaodo As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Dim at class level makes these Private fields shared by every method of one form instance;
    ''' they start at 0, and a method reusing them sees whatever value the last one left.
    ''' </summary>
    Dim xx As Double
    Dim yy As Double
    Dim i As Integer
    Dim ii As Integer
    Dim j As Integer
    Dim jj As Integer
    ''' <summary>
    ''' These Private Booleans start False for each new form and keep their value across calls until
    ''' a method sets them.
    ''' </summary>
    Private DRAW_CHANGE As Boolean
    Private VELAI As Boolean
    Private DAVEDM As Boolean
End Class
