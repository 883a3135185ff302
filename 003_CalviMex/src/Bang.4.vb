' Declares public delegate types whose names and argument types follow the events of
' System.Windows.Forms.DataGridView, each in the standard (sender As Object, e As ...) handler
' shape. Names without a prefix match DataGridView's own events. Names starting with Grid match
' events that every Control has, such as focus, key, mouse, drag and paint. The delegates hold no
' state and call nothing. They only fix the signature a handler must have, so any method with a
' matching parameter list can be bound to them. Changing an argument type here changes what every
' handler bound through that delegate can read or set.
Partial Class Bang
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' DataGridViewCellValueEventArgs gives RowIndex and ColumnIndex plus a read-write Value. For
    ''' CellValueNeeded the handler supplies Value for the cell. For CellValuePushed it reads the
    ''' value the user committed.
    ''' </summary>
    Public Delegate Sub CellValueNeededEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs)
    Public Delegate Sub CellValuePushedEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs)
    ''' <summary>
    ''' Many column delegates share DataGridViewColumnEventArgs, which carries only the affected
    ''' Column. A handler must read the new name, width, style or index from that column, because
    ''' the arguments hold no previous value.
    ''' </summary>
    Public Delegate Sub ColumnAddedEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs)
    Public Delegate Sub ColumnContextMenuStripChangedEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs)
    Public Delegate Sub ColumnDataPropertyNameChangedEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs)
    Public Delegate Sub ColumnDefaultCellStyleChangedEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs)
    Public Delegate Sub ColumnDisplayIndexChangedEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs)
    ''' <summary>
    ''' DataGridViewColumnDividerDoubleClickEventArgs is a HandledEventArgs with ColumnIndex.
    ''' Setting Handled to True tells the grid to skip its own column auto-fit.
    ''' </summary>
    Public Delegate Sub ColumnDividerDoubleClickEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnDividerDoubleClickEventArgs)
    Public Delegate Sub ColumnDividerWidthChangedEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs)
    Public Delegate Sub ColumnHeaderCellChangedEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs)
    ''' <summary>
    ''' DataGridViewCellMouseEventArgs gives ColumnIndex, RowIndex, Button, Clicks and a location
    ''' relative to the cell. For the column header row, RowIndex is -1.
    ''' </summary>
    Public Delegate Sub ColumnHeaderMouseClickEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
    Public Delegate Sub ColumnHeaderMouseDoubleClickEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
    ''' <summary>
    ''' Delegates typed with plain System.EventArgs pass no data, so the handler must query the
    ''' sender for the changed border style, style or height.
    ''' </summary>
    Public Delegate Sub ColumnHeadersBorderStyleChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub ColumnHeadersDefaultCellStyleChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub ColumnHeadersHeightChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' DataGridViewAutoSizeModeEventArgs reports through PreviousModeAutoSized whether the mode
    ''' being replaced was an automatic one.
    ''' </summary>
    Public Delegate Sub ColumnHeadersHeightSizeModeChangedEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewAutoSizeModeEventArgs)
    Public Delegate Sub ColumnMinimumWidthChangedEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs)
    Public Delegate Sub ColumnNameChangedEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs)
    Public Delegate Sub ColumnRemovedEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs)
    Public Delegate Sub ColumnSortModeChangedEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs)
    ''' <summary>
    ''' DataGridViewColumnStateChangedEventArgs names the Column and, in StateChanged, the single
    ''' DataGridViewElementStates flag that changed, such as Frozen, Selected or Visible.
    ''' </summary>
    Public Delegate Sub ColumnStateChangedEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnStateChangedEventArgs)
    Public Delegate Sub ColumnToolTipTextChangedEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs)
    Public Delegate Sub ColumnWidthChangedEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs)
    Public Delegate Sub CurrentCellChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub CurrentCellDirtyStateChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' DataGridViewBindingCompleteEventArgs reports the ListChangedType that ended binding.
    ''' DataGridViewDataErrorEventArgs carries Exception and Context, plus ThrowException, which a
    ''' handler sets to True to have the exception rethrown.
    ''' </summary>
    Public Delegate Sub DataBindingCompleteEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs)
    Public Delegate Sub DataErrorEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs)
    Public Delegate Sub DataMemberChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub DataSourceChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub DefaultCellStyleChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' DataGridViewRowEventArgs carries the new Row, whose cells a handler may fill before the user
    ''' edits them.
    ''' </summary>
    Public Delegate Sub DefaultValuesNeededEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs)
    Public Delegate Sub EditModeChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' DataGridViewEditingControlShowingEventArgs exposes the editing Control and its CellStyle.
    ''' Handlers commonly attach key handlers to that control before editing starts.
    ''' </summary>
    Public Delegate Sub EditingControlShowingEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs)
    Public Delegate Sub GridColorChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' ControlEventArgs holds the child Control that was added to or removed from the grid's
    ''' Controls collection.
    ''' </summary>
    Public Delegate Sub GridControlAddedEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs)
    Public Delegate Sub GridControlRemovedEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs)
    Public Delegate Sub GridDisposedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub GridDoubleClickEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' DragEventArgs carries the dragged Data, the allowed and current Effect, key state, and X and
    ''' Y in screen coordinates. DragEnter and DragOver handlers set Effect to accept a drop.
    ''' </summary>
    Public Delegate Sub GridDragDropEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
    Public Delegate Sub GridDragEnterEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
    Public Delegate Sub GridDragLeaveEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub GridDragOverEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
    Public Delegate Sub GridEnabledChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub GridEnterEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub GridFontChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub GridForeColorChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' GiveFeedbackEventArgs lets the drag source turn off UseDefaultCursors and set its own
    ''' cursor.
    ''' </summary>
    Public Delegate Sub GridGiveFeedbackEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs)
    Public Delegate Sub GridGotFocusEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub GridHandleCreatedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub GridHandleDestroyedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub GridImeModeChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' InvalidateEventArgs reports the InvalidRect area that was marked for repaint.
    ''' </summary>
    Public Delegate Sub GridInvalidatedEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs)
    ''' <summary>
    ''' KeyEventArgs exposes KeyCode, the modifier keys, Handled and SuppressKeyPress.
    ''' KeyPressEventArgs exposes KeyChar and Handled, where setting Handled to True drops the
    ''' character.
    ''' </summary>
    Public Delegate Sub GridKeyDownEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Delegate Sub GridKeyPressEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    Public Delegate Sub GridKeyUpEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Delegate Sub GridLayoutEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs)
    Public Delegate Sub GridLeaveEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub GridLocationChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub GridLostFocusEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub GridMarginChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub GridMouseCaptureChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' MouseEventArgs gives Button, Clicks, X and Y in client coordinates, and Delta. Delta is
    ''' non-zero only for wheel movement, and its sign gives the direction.
    ''' </summary>
    Public Delegate Sub GridMouseClickEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Delegate Sub GridMouseDoubleClickEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Delegate Sub GridMouseDownEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Delegate Sub GridMouseEnterEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub GridMouseHoverEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub GridMouseLeaveEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub GridMouseMoveEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Delegate Sub GridMouseUpEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Delegate Sub GridMouseWheelEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Delegate Sub GridMoveEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' PaintEventArgs supplies the Graphics to draw with and the ClipRectangle that needs
    ''' repainting.
    ''' </summary>
    Public Delegate Sub GridPaintEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
    Public Delegate Sub GridParentChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' PreviewKeyDownEventArgs lets a handler set IsInputKey to True so that keys such as arrows or
    ''' Tab reach KeyDown instead of being used for navigation.
    ''' </summary>
    Public Delegate Sub GridPreviewKeyDownEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
    Public Delegate Sub GridRegionChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' ScrollEventArgs reports OldValue, NewValue, the Type of scroll and the ScrollOrientation, so
    ''' one handler can tell horizontal from vertical scrolling.
    ''' </summary>
    Public Delegate Sub GridScrollEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs)
    Public Delegate Sub GridSizeChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub GridTabIndexChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub GridTabStopChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub GridVisibleChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub MultiSelectChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub NewRowNeededEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs)
    Public Delegate Sub ReadOnlyChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub RowContextMenuStripChangedEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs)
    ''' <summary>
    ''' DataGridViewRowContextMenuStripNeededEventArgs gives RowIndex and a writable
    ''' ContextMenuStrip that the handler sets to choose the menu for that row.
    ''' </summary>
    Public Delegate Sub RowContextMenuStripNeededEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowContextMenuStripNeededEventArgs)
    Public Delegate Sub RowDefaultCellStyleChangedEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs)
    ''' <summary>
    ''' QuestionEventArgs carries a Boolean Response, which the handler sets to say whether the
    ''' current row has uncommitted changes.
    ''' </summary>
    Public Delegate Sub RowDirtyStateNeededEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.QuestionEventArgs)
    Public Delegate Sub RowDividerDoubleClickEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowDividerDoubleClickEventArgs)
    Public Delegate Sub RowDividerHeightChangedEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs)
    ''' <summary>
    ''' DataGridViewCellEventArgs carries the ColumnIndex and RowIndex of the cell through which the
    ''' row was entered, left or validated.
    ''' </summary>
    Public Delegate Sub RowEnterEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
    Public Delegate Sub RowErrorTextChangedEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs)
    ''' <summary>
    ''' DataGridViewRowErrorTextNeededEventArgs gives RowIndex and a writable ErrorText, which the
    ''' handler fills to show an error glyph on that row.
    ''' </summary>
    Public Delegate Sub RowErrorTextNeededEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowErrorTextNeededEventArgs)
    Public Delegate Sub RowHeaderCellChangedEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs)
    Public Delegate Sub RowHeaderMouseClickEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
    Public Delegate Sub RowHeaderMouseDoubleClickEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
    Public Delegate Sub RowHeadersBorderStyleChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub RowHeadersDefaultCellStyleChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub RowHeadersWidthChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub RowHeadersWidthSizeModeChangedEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewAutoSizeModeEventArgs)
    Public Delegate Sub RowHeightChangedEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs)
    ''' <summary>
    ''' The Needed arguments let a handler supply Height and MinimumHeight for a row. The Pushed
    ''' arguments report the user's new values and can be cancelled so the grid does not store them.
    ''' </summary>
    Public Delegate Sub RowHeightInfoNeededEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowHeightInfoNeededEventArgs)
    Public Delegate Sub RowHeightInfoPushedEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowHeightInfoPushedEventArgs)
    Public Delegate Sub RowLeaveEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
    Public Delegate Sub RowMinimumHeightChangedEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs)
    ''' <summary>
    ''' DataGridViewRowPrePaintEventArgs and PostPaint arguments carry Graphics, ClipBounds,
    ''' RowBounds, RowIndex and State. In PrePaint, PaintParts selects what the grid still draws,
    ''' and Handled set to True skips the grid's painting of the row.
    ''' </summary>
    Public Delegate Sub RowPostPaintEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs)
    Public Delegate Sub RowPrePaintEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPrePaintEventArgs)
    ''' <summary>
    ''' DataGridViewRowStateChangedEventArgs names the Row and the single state flag that changed.
    ''' </summary>
    Public Delegate Sub RowStateChangedEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowStateChangedEventArgs)
    Public Delegate Sub RowUnsharedEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs)
    Public Delegate Sub RowValidatedEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
    ''' <summary>
    ''' DataGridViewCellCancelEventArgs adds Cancel, and setting it to True keeps the current row
    ''' from being left.
    ''' </summary>
    Public Delegate Sub RowValidatingEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs)
    ''' <summary>
    ''' RowsAdded and RowsRemoved arguments give a start RowIndex and a RowCount. For example,
    ''' RowIndex 5 with RowCount 3 covers rows 5, 6 and 7.
    ''' </summary>
    Public Delegate Sub RowsAddedEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs)
    Public Delegate Sub RowsDefaultCellStyleChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub RowsRemovedEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs)
    Public Delegate Sub SelectionChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' DataGridViewSortCompareEventArgs gives Column, CellValue1, CellValue2 and both row indexes.
    ''' The handler sets SortResult to a negative number, zero or a positive number, and sets
    ''' Handled to True so the grid uses that result.
    ''' </summary>
    Public Delegate Sub SortCompareEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewSortCompareEventArgs)
    Public Delegate Sub SortedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub UserAddedRowEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs)
    Public Delegate Sub UserDeletedRowEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs)
    ''' <summary>
    ''' DataGridViewRowCancelEventArgs carries the Row about to be deleted, and Cancel set to True
    ''' keeps it.
    ''' </summary>
    Public Delegate Sub UserDeletingRowEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs)
End Class
