' Declares the drawing form's constructor, its disposal and the toolbar and menu controls it
' exposes. The constructor runs the base Form constructor and then InitializeComponent, so these
' fields stay Nothing until that call assigns them. Dispose releases the components container only
' on explicit disposal, and passes every call on to the base Form. Because the fields are declared
' WithEvents, Handles clauses elsewhere in the partial class can bind to their events.
Partial Class frmDrawing
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this designer-style constructor instead of
    ''' stopping inside it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        ' The base Form must be constructed before InitializeComponent adds controls to it and
        ' sets properties on it.
        MyBase.New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only when Dispose is called explicitly; on the finalizer path managed
        ' objects such as the container must not be touched.
        If Disposing Then
            ' The check prevents a NullReferenceException on forms where the components container
            ' was never created.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' This runs for both True and False, so the Form can always release its window handle and
        ' child controls.
        MyBase.Dispose(Disposing)
    End Sub

    ''' <summary>
    ''' WithEvents means assigning a new control to one of these fields moves any Handles-bound
    ''' handlers from the old instance to the new one.
    ''' </summary>
    Public WithEvents _tbLayer_Button1 As System.Windows.Forms.ToolStripButton
    Public WithEvents tbLayer As System.Windows.Forms.ToolStrip
    Public WithEvents _tbLineType_Button1 As System.Windows.Forms.ToolStripButton
    Public WithEvents tbLineType As System.Windows.Forms.ToolStrip
    Public WithEvents _tbLineWeight_Button1 As System.Windows.Forms.ToolStripButton
    Public WithEvents tbLineWeight As System.Windows.Forms.ToolStrip
    Public WithEvents mnuTaoMoi As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Separators only divide menu items visually and carry no command of their own.
    ''' </summary>
    Public WithEvents mnuTep0 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuMotep As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuMotepanh As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDocToaDoTuTep As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTep1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuSave As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSave_as As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuXemtruockhiin As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuInan As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTep3 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuOldfile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTep4 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuThoat As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTep As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuUndo As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuRedo As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSoanthao0 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuCat As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSaochep As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDan As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuXoa As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSoanthao As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuZoomIn As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuZoomOut As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuZoomW As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuZoomE As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuZoomPre As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHienthi As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuLayer As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuLayer_Order As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuColor As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuLineTyle As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuLineWeight As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFomat0 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuTextStyle As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDimensionStyle As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Any Handles clause for this item must use this exact field name, mnyPointStyle, including
    ''' its spelling.
    ''' </summary>
    Public WithEvents mnyPointStyle As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuMlineStyle As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFomat1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuBlock As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuPage As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFormat As System.Windows.Forms.ToolStripMenuItem

End Class
