' Declares the designer-marked UserControl Bang, which holds a few private Integer, String and
' Boolean fields for its state and exposes a long list of public events whose names follow those
' of the DataGridView control. Every event is typed by its own delegate, so hosts attach handlers
' with AddHandler or a WithEvents field. Under Visual Basic rules only code inside Bang can fire
' these events with RaiseEvent. Events whose plain DataGridView name would collide with an event
' Bang already inherits from Control carry a Grid prefix instead. Dispose releases the component
' container before passing control to the base class.
Imports System.Windows.Forms
Imports System.Windows.Forms.DataGridView
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Bang
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The disposing flag is True only for an explicit Dispose call, not finalization, so
        ' managed components are released only then. The Nothing check avoids a
        ' NullReferenceException when components was never assigned.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs whether or not components existed, so UserControl still disposes its
        ' child controls and window handle; leaving it out would keep those alive.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer

    Private Maxxau As Integer
    ''' <summary>
    ''' Both Integers start at 0 until assigned, so readers cannot tell an unset value from a
    ''' deliberate 0.
    ''' </summary>
    Private m_AutoText As Integer
    Private AutoTextStyle As Integer
    ''' <summary>
    ''' These String fields start as Nothing rather than an empty string, so any code that reads
    ''' m_ColsOnlyNumber or m_ColsNoEdit before assigning them must allow for Nothing.
    ''' </summary>
    Private m_ColsOnlyNumber As String
    Private m_ColsNoEdit As String
    ''' <summary>
    ''' Starts as False until set.
    ''' </summary>
    Private m_VisibleSort As Boolean

    ''' <summary>
    ''' All four indexes start at 0, and since 0 is also the first row or column index of a grid, a
    ''' 0 here cannot by itself mean that nothing has been stored yet.
    ''' </summary>
    Private RowOld As Integer
    Private RowNew As Integer
    Private ColOld As Integer
    Private ColNew As Integer
    Private ix As Integer

    ''' <summary>
    ''' Each declaration creates a hidden delegate field plus add and remove accessors. Visual Basic
    ''' lets only Bang itself call RaiseEvent on them, so a subclass or host form can subscribe but
    ''' cannot fire them.
    ''' </summary>
    Public Event AllowUserToAddRowsChanged As AllowUserToAddRowsChangedEventHandler
    Public Event AllowUserToDeleteRowsChanged As AllowUserToDeleteRowsChangedEventHandler
    Public Event AllowUserToOrderColumnsChanged As AllowUserToOrderColumnsChangedEventHandler
    Public Event AllowUserToResizeColumnsChanged As AllowUserToResizeColumnsChangedEventHandler
    Public Event AllowUserToResizeRowsChanged As AllowUserToResizeRowsChangedEventHandler
    Public Event AlternatingRowsDefaultCellStyleChanged As AlternatingRowsDefaultCellStyleChangedEventHandler
    Public Event AutoGenerateColumnsChanged As AutoGenerateColumnsChangedEventHandler
    Public Event AutoSizeColumnModeChanged As AutoSizeColumnModeChangedEventHandler
    Public Event AutoSizeColumnsModeChanged As AutoSizeColumnsModeChangedEventHandler
    Public Event AutoSizeRowsModeChanged As AutoSizeRowsModeChangedEventHandler
    Public Event BackgroundColorChanged As BackgroundColorChangedEventHandler
    Public Event BorderStyleChanged As BorderStyleChangedEventHandler
    ''' <summary>
    ''' RaiseEvent checks the hidden delegate for Nothing and does nothing when no handler is
    ''' attached, so raising any of these events without subscribers throws no exception.
    ''' </summary>
    Public Event CancelRowEdit As CancelRowEditEventHandler
    Public Event CellBeginEdit As CellBeginEditEventHandler
    Public Event CellBorderStyleChanged As CellBorderStyleChangedEventHandler
    ''' <summary>
    ''' The Cell events keep DataGridView's names unchanged, because UserControl defines no events
    ''' called CellClick, CellEnter and so on, so no prefix is needed to avoid a clash.
    ''' </summary>
    Public Event CellClick As CellClickEventHandler
    Public Event CellContentClick As CellContentClickEventHandler
    Public Event CellContentDoubleClick As CellContentDoubleClickEventHandler
    Public Event CellContextMenuStripChanged As CellContextMenuStripChangedEventHandler
    Public Event CellContextMenuStripNeeded As CellContextMenuStripNeededEventHandler
    Public Event CellDoubleClick As CellDoubleClickEventHandler
    Public Event CellEndEdit As CellEndEditEventHandler
    Public Event CellEnter As CellEnterEventHandler
    Public Event CellErrorTextChanged As CellErrorTextChangedEventHandler
    Public Event CellErrorTextNeeded As CellErrorTextNeededEventHandler
    Public Event CellFormatting As CellFormattingEventHandler
    Public Event CellLeave As CellLeaveEventHandler
    Public Event CellMouseClick As CellMouseClickEventHandler
    Public Event CellMouseDoubleClick As CellMouseDoubleClickEventHandler
    Public Event CellMouseDown As CellMouseDownEventHandler
    Public Event CellMouseEnter As CellMouseEnterEventHandler
    Public Event CellMouseLeave As CellMouseLeaveEventHandler
    Public Event CellMouseMove As CellMouseMoveEventHandler
    Public Event CellMouseUp As CellMouseUpEventHandler
    Public Event CellPainting As CellPaintingEventHandler
    Public Event CellParsing As CellParsingEventHandler
    Public Event CellStateChanged As CellStateChangedEventHandler
    Public Event CellStyleChanged As CellStyleChangedEventHandler
    Public Event CellStyleContentChanged As CellStyleContentChangedEventHandler
    Public Event CellToolTipTextChanged As CellToolTipTextChangedEventHandler
    Public Event CellToolTipTextNeeded As CellToolTipTextNeededEventHandler
    Public Event CellValidated As CellValidatedEventHandler
    Public Event CellValidating As CellValidatingEventHandler
    Public Event CellValueChanged As CellValueChangedEventHandler
    ''' <summary>
    ''' These share the names DataGridView gives to its virtual-mode requests, where the grid asks a
    ''' handler for a cell value and hands edited values back instead of storing them.
    ''' </summary>
    Public Event CellValueNeeded As CellValueNeededEventHandler
    Public Event CellValuePushed As CellValuePushedEventHandler
    Public Event ColumnAdded As ColumnAddedEventHandler
    Public Event ColumnContextMenuStripChanged As ColumnContextMenuStripChangedEventHandler
    Public Event ColumnDataPropertyNameChanged As ColumnDataPropertyNameChangedEventHandler
    Public Event ColumnDefaultCellStyleChanged As ColumnDefaultCellStyleChangedEventHandler
    Public Event ColumnDisplayIndexChanged As ColumnDisplayIndexChangedEventHandler
    Public Event ColumnDividerDoubleClick As ColumnDividerDoubleClickEventHandler
    Public Event ColumnDividerWidthChanged As ColumnDividerWidthChangedEventHandler
    Public Event ColumnHeaderCellChanged As ColumnHeaderCellChangedEventHandler
    Public Event ColumnHeaderMouseClick As ColumnHeaderMouseClickEventHandler
    Public Event ColumnHeaderMouseDoubleClick As ColumnHeaderMouseDoubleClickEventHandler
    Public Event ColumnHeadersBorderStyleChanged As ColumnHeadersBorderStyleChangedEventHandler
    Public Event ColumnHeadersDefaultCellStyleChanged As ColumnHeadersDefaultCellStyleChangedEventHandler
    Public Event ColumnHeadersHeightChanged As ColumnHeadersHeightChangedEventHandler
    Public Event ColumnHeadersHeightSizeModeChanged As ColumnHeadersHeightSizeModeChangedEventHandler
    Public Event ColumnMinimumWidthChanged As ColumnMinimumWidthChangedEventHandler
    Public Event ColumnNameChanged As ColumnNameChangedEventHandler
    Public Event ColumnRemoved As ColumnRemovedEventHandler
    Public Event ColumnSortModeChanged As ColumnSortModeChangedEventHandler
    Public Event ColumnStateChanged As ColumnStateChangedEventHandler
    Public Event ColumnToolTipTextChanged As ColumnToolTipTextChangedEventHandler
    Public Event ColumnWidthChanged As ColumnWidthChangedEventHandler
    ''' <summary>
    ''' GridControlAdded and GridControlRemoved take a Grid prefix because Control already defines
    ''' ControlAdded and ControlRemoved. Redeclaring those names here would hide the inherited
    ''' events unless they were marked Shadows.
    ''' </summary>
    Public Event GridControlAdded As GridControlAddedEventHandler
    Public Event GridControlRemoved As GridControlRemovedEventHandler
    Public Event CurrentCellChanged As CurrentCellChangedEventHandler
    Public Event CurrentCellDirtyStateChanged As CurrentCellDirtyStateChangedEventHandler
    Public Event DataBindingComplete As DataBindingCompleteEventHandler
    Public Event DataError As DataErrorEventHandler
    Public Event DataMemberChanged As DataMemberChangedEventHandler
    Public Event DataSourceChanged As DataSourceChangedEventHandler
    Public Event DefaultCellStyleChanged As DefaultCellStyleChangedEventHandler
    Public Event DefaultValuesNeeded As DefaultValuesNeededEventHandler
    ''' <summary>
    ''' The Grid-prefixed events from here on follow the same rule. DoubleClick, DragDrop, Disposed,
    ''' Enter, KeyDown, Paint, Scroll and the other bare names already belong to Bang through
    ''' Control or ScrollableControl, so a handler attached to a bare name receives Bang's inherited
    ''' event, not one of these.
    ''' </summary>
    Public Event GridDoubleClick As GridDoubleClickEventHandler
    Public Event GridDragDrop As GridDragDropEventHandler
    Public Event GridDragEnter As GridDragEnterEventHandler
    Public Event GridDragLeave As GridDragLeaveEventHandler
    Public Event GridDragOver As GridDragOverEventHandler
    Public Event GridDisposed As GridDisposedEventHandler
    Public Event EditingControlShowing As EditingControlShowingEventHandler
    Public Event EditModeChanged As EditModeChangedEventHandler
    Public Event GridEnabledChanged As GridEnabledChangedEventHandler
    Public Event GridEnter As GridEnterEventHandler
    Public Event GridFontChanged As GridFontChangedEventHandler
    Public Event GridForeColorChanged As GridForeColorChangedEventHandler
    Public Event GridGiveFeedback As GridGiveFeedbackEventHandler
    Public Event GridGotFocus As GridGotFocusEventHandler
    ''' <summary>
    ''' GridColorChanged is not a renamed event. DataGridView itself uses this name for changes to
    ''' its GridColor property, and Control has no event of that name.
    ''' </summary>
    Public Event GridColorChanged As GridColorChangedEventHandler
    Public Event GridHandleCreated As GridHandleCreatedEventHandler
    Public Event GridHandleDestroyed As GridHandleDestroyedEventHandler
    Public Event GridImeModeChanged As GridImeModeChangedEventHandler
    Public Event GridInvalidated As GridInvalidatedEventHandler
    Public Event GridKeyDown As GridKeyDownEventHandler
    Public Event GridKeyPress As GridKeyPressEventHandler
    Public Event GridKeyUp As GridKeyUpEventHandler
    Public Event GridLayout As GridLayoutEventHandler
    Public Event GridLeave As GridLeaveEventHandler
    Public Event GridLocationChanged As GridLocationChangedEventHandler
    Public Event GridLostFocus As GridLostFocusEventHandler
    Public Event GridMarginChanged As GridMarginChangedEventHandler
    Public Event GridMouseCaptureChanged As GridMouseCaptureChangedEventHandler
    Public Event GridMouseClick As GridMouseClickEventHandler
    Public Event GridMouseDoubleClick As GridMouseDoubleClickEventHandler
    Public Event GridMouseDown As GridMouseDownEventHandler
    Public Event GridMouseEnter As GridMouseEnterEventHandler
    Public Event GridMouseHover As GridMouseHoverEventHandler
    Public Event GridMouseLeave As GridMouseLeaveEventHandler
    Public Event GridMouseMove As GridMouseMoveEventHandler
    Public Event GridMouseUp As GridMouseUpEventHandler
    Public Event GridMouseWheel As GridMouseWheelEventHandler
    Public Event GridMove As GridMoveEventHandler
    ''' <summary>
    ''' MultiSelectChanged, NewRowNeeded and ReadOnlyChanged keep their DataGridView names, since
    ''' UserControl defines no events with those names.
    ''' </summary>
    Public Event MultiSelectChanged As MultiSelectChangedEventHandler
    Public Event NewRowNeeded As NewRowNeededEventHandler
    Public Event GridPaint As GridPaintEventHandler
    Public Event GridParentChanged As GridParentChangedEventHandler
    Public Event GridPreviewKeyDown As GridPreviewKeyDownEventHandler
    Public Event ReadOnlyChanged As ReadOnlyChangedEventHandler
    Public Event GridRegionChanged As GridRegionChangedEventHandler
    Public Event RowContextMenuStripChanged As RowContextMenuStripChangedEventHandler
    Public Event RowContextMenuStripNeeded As RowContextMenuStripNeededEventHandler
    Public Event RowDefaultCellStyleChanged As RowDefaultCellStyleChangedEventHandler
    Public Event RowDirtyStateNeeded As RowDirtyStateNeededEventHandler
    Public Event RowDividerDoubleClick As RowDividerDoubleClickEventHandler
    Public Event RowDividerHeightChanged As RowDividerHeightChangedEventHandler
    Public Event RowEnter As RowEnterEventHandler
    Public Event RowErrorTextChanged As RowErrorTextChangedEventHandler
    Public Event RowErrorTextNeeded As RowErrorTextNeededEventHandler
    Public Event RowHeaderCellChanged As RowHeaderCellChangedEventHandler
    Public Event RowHeaderMouseClick As RowHeaderMouseClickEventHandler
    Public Event RowHeaderMouseDoubleClick As RowHeaderMouseDoubleClickEventHandler
    Public Event RowHeadersBorderStyleChanged As RowHeadersBorderStyleChangedEventHandler
    Public Event RowHeadersDefaultCellStyleChanged As RowHeadersDefaultCellStyleChangedEventHandler
    Public Event RowHeadersWidthChanged As RowHeadersWidthChangedEventHandler
    Public Event RowHeadersWidthSizeModeChanged As RowHeadersWidthSizeModeChangedEventHandler
    Public Event RowHeightChanged As RowHeightChangedEventHandler
    ''' <summary>
    ''' In DataGridView this pair asks a handler for a row's height and minimum height and reports
    ''' changes back, so a row's size does not have to be stored in the row itself.
    ''' </summary>
    Public Event RowHeightInfoNeeded As RowHeightInfoNeededEventHandler
    Public Event RowHeightInfoPushed As RowHeightInfoPushedEventHandler
    Public Event RowLeave As RowLeaveEventHandler
    Public Event RowMinimumHeightChanged As RowMinimumHeightChangedEventHandler
    Public Event RowPostPaint As RowPostPaintEventHandler
    Public Event RowPrePaint As RowPrePaintEventHandler
    Public Event RowsAdded As RowsAddedEventHandler
    Public Event RowsDefaultCellStyleChanged As RowsDefaultCellStyleChangedEventHandler
    Public Event RowsRemoved As RowsRemovedEventHandler
    Public Event RowStateChanged As RowStateChangedEventHandler
    Public Event RowUnshared As RowUnsharedEventHandler
    Public Event RowValidated As RowValidatedEventHandler
    Public Event RowValidating As RowValidatingEventHandler
    Public Event GridScroll As GridScrollEventHandler
    Public Event SelectionChanged As SelectionChangedEventHandler
    Public Event GridSizeChanged As GridSizeChangedEventHandler
    ''' <summary>
    ''' In DataGridView, SortCompare lets a handler supply the comparison result for two cells
    ''' during a sort, and Sorted follows once the sort is done.
    ''' </summary>
    Public Event SortCompare As SortCompareEventHandler
    Public Event Sorted As SortedEventHandler
    Public Event GridTabIndexChanged As GridTabIndexChangedEventHandler
    Public Event GridTabStopChanged As GridTabStopChangedEventHandler
    Public Event UserAddedRow As UserAddedRowEventHandler
    Public Event UserDeletedRow As UserDeletedRowEventHandler
    ''' <summary>
    ''' In DataGridView, UserDeletingRow fires before a user-initiated deletion and can cancel it,
    ''' and UserDeletedRow fires afterwards. A handler that needs to stop a deletion therefore
    ''' belongs on the former.
    ''' </summary>
    Public Event UserDeletingRow As UserDeletingRowEventHandler
    ''' <summary>
    ''' This event is separate from the VisibleChanged event Bang inherits from Control, and hiding
    ''' Bang itself raises that inherited event.
    ''' </summary>
    Public Event GridVisibleChanged As GridVisibleChangedEventHandler
End Class
