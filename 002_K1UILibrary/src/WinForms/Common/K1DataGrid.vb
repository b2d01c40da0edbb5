' Wraps a single DataGridView, DataGridView1, in a UserControl and republishes its surface. Each
' property and method in the lower regions passes straight to the inner grid. Each grid event is
' caught by a handler in EventProxy and raised again under the same name, with the inner grid as
' sender and the same args object. On top of that it adds type-ahead lookup: a key press goes
' first to KeyPress, then, with UseDelayedKeyPress on, to a lazily built DelayKeyPressHandler,
' whose callback may select the row matching the typed keys before raising DelayedKeyPress. Lookup
' runs against the bound DataView and maps data rows back to grid rows through a RowNo column; the
' mouse wheel steps the grid font between fixed limits.
Imports System.ComponentModel
Imports K1UILibrary.WinForms.DelayedEvents
Imports K1Library.Extensions

Imports System.ComponentModel.Design

Namespace WinForms.Common

  Partial Public Class K1DataGrid
    Inherits UserControl
    Implements ISupportInitialize
#Region " EVENTS "
    ''' <summary>
    ''' Raised only by RaiseDelayedKeyPressed, after the DelayKeyPressHandler calls back.
    ''' strInputKeys is the text that handler hands over, and sender is the inner grid that first
    ''' received the keys. The event fires only for key presses made while UseDelayedKeyPress was
    ''' on, and any row matching for MatchDelayedKeyPress has already run when it does.
    ''' </summary>
    Public Shadows Event DelayedKeyPress(ByVal sender As Object, ByVal strInputKeys As String)

    ''' <summary>
    ''' Each event from here to the end of the region is raised only by its DataGridView1_ handler
    ''' in EventProxy, which passes the inner grid's sender and args through unchanged. Handlers
    ''' therefore receive DataGridView1 as sender, not the K1DataGrid. Shadows hides any inherited
    ''' member of the same name from code that holds the control as K1DataGrid.
    ''' </summary>
    Public Shadows Event AllowUserToAddRowsChanged As System.EventHandler
    Public Shadows Event AllowUserToDeleteRowsChanged As System.EventHandler
    Public Shadows Event AllowUserToOrderColumnsChanged As System.EventHandler
    Public Shadows Event AllowUserToResizeColumnsChanged As System.EventHandler
    Public Shadows Event AllowUserToResizeRowsChanged As System.EventHandler
    Public Shadows Event AlternatingRowsDefaultCellStyleChanged As System.EventHandler
    Public Shadows Event AutoGenerateColumnsChanged As System.EventHandler
    Public Shadows Event AutoSizeColumnModeChanged As System.Windows.Forms.DataGridViewAutoSizeColumnModeEventHandler
    Public Shadows Event AutoSizeColumnsModeChanged As System.Windows.Forms.DataGridViewAutoSizeColumnsModeEventHandler
    Public Shadows Event AutoSizeRowsModeChanged As System.Windows.Forms.DataGridViewAutoSizeModeEventHandler
    Public Shadows Event BackgroundColorChanged As System.EventHandler
    Public Shadows Event BorderStyleChanged As System.EventHandler
    Public Shadows Event CancelRowEdit As System.Windows.Forms.QuestionEventHandler
    Public Shadows Event CellBeginEdit As System.Windows.Forms.DataGridViewCellCancelEventHandler
    Public Shadows Event CellBorderStyleChanged As System.EventHandler
    Public Shadows Event CellClick As System.Windows.Forms.DataGridViewCellEventHandler
    Public Shadows Event CellContentClick As System.Windows.Forms.DataGridViewCellEventHandler
    Public Shadows Event CellContentDoubleClick As System.Windows.Forms.DataGridViewCellEventHandler
    Public Shadows Event CellContextMenuStripChanged As System.Windows.Forms.DataGridViewCellEventHandler
    Public Shadows Event CellContextMenuStripNeeded As System.Windows.Forms.DataGridViewCellContextMenuStripNeededEventHandler
    Public Shadows Event CellDoubleClick As System.Windows.Forms.DataGridViewCellEventHandler
    Public Shadows Event CellEndEdit As System.Windows.Forms.DataGridViewCellEventHandler
    Public Shadows Event CellEnter As System.Windows.Forms.DataGridViewCellEventHandler
    Public Shadows Event CellErrorTextChanged As System.Windows.Forms.DataGridViewCellEventHandler
    Public Shadows Event CellErrorTextNeeded As System.Windows.Forms.DataGridViewCellErrorTextNeededEventHandler
    Public Shadows Event CellFormatting As System.Windows.Forms.DataGridViewCellFormattingEventHandler
    Public Shadows Event CellLeave As System.Windows.Forms.DataGridViewCellEventHandler
    Public Shadows Event CellMouseClick As System.Windows.Forms.DataGridViewCellMouseEventHandler
    Public Shadows Event CellMouseDoubleClick As System.Windows.Forms.DataGridViewCellMouseEventHandler
    Public Shadows Event CellMouseDown As System.Windows.Forms.DataGridViewCellMouseEventHandler
    Public Shadows Event CellMouseEnter As System.Windows.Forms.DataGridViewCellEventHandler
    Public Shadows Event CellMouseLeave As System.Windows.Forms.DataGridViewCellEventHandler
    Public Shadows Event CellMouseMove As System.Windows.Forms.DataGridViewCellMouseEventHandler
    Public Shadows Event CellMouseUp As System.Windows.Forms.DataGridViewCellMouseEventHandler
    Public Shadows Event CellPainting As System.Windows.Forms.DataGridViewCellPaintingEventHandler
    Public Shadows Event CellParsing As System.Windows.Forms.DataGridViewCellParsingEventHandler
    Public Shadows Event CellStateChanged As System.Windows.Forms.DataGridViewCellStateChangedEventHandler
    Public Shadows Event CellStyleChanged As System.Windows.Forms.DataGridViewCellEventHandler
    Public Shadows Event CellStyleContentChanged As System.Windows.Forms.DataGridViewCellStyleContentChangedEventHandler
    Public Shadows Event CellToolTipTextChanged As System.Windows.Forms.DataGridViewCellEventHandler
    Public Shadows Event CellToolTipTextNeeded As System.Windows.Forms.DataGridViewCellToolTipTextNeededEventHandler
    Public Shadows Event CellValidated As System.Windows.Forms.DataGridViewCellEventHandler
    ''' <summary>
    ''' Cancelable and answer-carrying args, such as this one's e.Cancel, are the inner grid's own
    ''' objects. A value a subscriber sets here is therefore what the grid acts on once the handler
    ''' returns.
    ''' </summary>
    Public Shadows Event CellValidating As System.Windows.Forms.DataGridViewCellValidatingEventHandler
    Public Shadows Event CellValueChanged As System.Windows.Forms.DataGridViewCellEventHandler
    Public Shadows Event CellValueNeeded As System.Windows.Forms.DataGridViewCellValueEventHandler
    Public Shadows Event CellValuePushed As System.Windows.Forms.DataGridViewCellValueEventHandler
    Public Shadows Event ColumnAdded As System.Windows.Forms.DataGridViewColumnEventHandler
    Public Shadows Event ColumnContextMenuStripChanged As System.Windows.Forms.DataGridViewColumnEventHandler
    Public Shadows Event ColumnDataPropertyNameChanged As System.Windows.Forms.DataGridViewColumnEventHandler
    Public Shadows Event ColumnDefaultCellStyleChanged As System.Windows.Forms.DataGridViewColumnEventHandler
    Public Shadows Event ColumnDisplayIndexChanged As System.Windows.Forms.DataGridViewColumnEventHandler
    Public Shadows Event ColumnDividerDoubleClick As System.Windows.Forms.DataGridViewColumnDividerDoubleClickEventHandler
    Public Shadows Event ColumnDividerWidthChanged As System.Windows.Forms.DataGridViewColumnEventHandler
    Public Shadows Event ColumnHeaderCellChanged As System.Windows.Forms.DataGridViewColumnEventHandler
    Public Shadows Event ColumnHeaderMouseClick As System.Windows.Forms.DataGridViewCellMouseEventHandler
    Public Shadows Event ColumnHeaderMouseDoubleClick As System.Windows.Forms.DataGridViewCellMouseEventHandler
    Public Shadows Event ColumnHeadersBorderStyleChanged As System.EventHandler
    Public Shadows Event ColumnHeadersDefaultCellStyleChanged As System.EventHandler
    Public Shadows Event ColumnHeadersHeightChanged As System.EventHandler
    Public Shadows Event ColumnHeadersHeightSizeModeChanged As System.Windows.Forms.DataGridViewAutoSizeModeEventHandler
    Public Shadows Event ColumnMinimumWidthChanged As System.Windows.Forms.DataGridViewColumnEventHandler
    Public Shadows Event ColumnNameChanged As System.Windows.Forms.DataGridViewColumnEventHandler
    Public Shadows Event ColumnRemoved As System.Windows.Forms.DataGridViewColumnEventHandler
    Public Shadows Event ColumnSortModeChanged As System.Windows.Forms.DataGridViewColumnEventHandler
    Public Shadows Event ColumnStateChanged As System.Windows.Forms.DataGridViewColumnStateChangedEventHandler
    Public Shadows Event ColumnToolTipTextChanged As System.Windows.Forms.DataGridViewColumnEventHandler
    Public Shadows Event ColumnWidthChanged As System.Windows.Forms.DataGridViewColumnEventHandler
    Public Shadows Event CurrentCellChanged As System.EventHandler
    Public Shadows Event CurrentCellDirtyStateChanged As System.EventHandler
    Public Shadows Event DataBindingComplete As System.Windows.Forms.DataGridViewBindingCompleteEventHandler
    Public Shadows Event DataError As System.Windows.Forms.DataGridViewDataErrorEventHandler
    Public Shadows Event DataMemberChanged As System.EventHandler
    Public Shadows Event DataSourceChanged As System.EventHandler
    Public Shadows Event DefaultCellStyleChanged As System.EventHandler
    Public Shadows Event DefaultValuesNeeded As System.Windows.Forms.DataGridViewRowEventHandler
    Public Shadows Event EditingControlShowing As System.Windows.Forms.DataGridViewEditingControlShowingEventHandler
    Public Shadows Event EditModeChanged As System.EventHandler
    Public Shadows Event GridColorChanged As System.EventHandler
    ''' <summary>
    ''' Shadows the inherited Control.KeyPress. Code holding the control as K1DataGrid receives the
    ''' inner grid's key presses, raised by DataGridView1_KeyPress before any delayed handling. Code
    ''' holding it as Control or UserControl subscribes to the base event instead.
    ''' </summary>
    Public Shadows Event KeyPress As System.Windows.Forms.KeyPressEventHandler
    Public Shadows Event MultiSelectChanged As System.EventHandler
    Public Shadows Event NewRowNeeded As System.Windows.Forms.DataGridViewRowEventHandler
    Public Shadows Event ReadOnlyChanged As System.EventHandler
    Public Shadows Event RowContextMenuStripChanged As System.Windows.Forms.DataGridViewRowEventHandler
    Public Shadows Event RowContextMenuStripNeeded As System.Windows.Forms.DataGridViewRowContextMenuStripNeededEventHandler
    Public Shadows Event RowDefaultCellStyleChanged As System.Windows.Forms.DataGridViewRowEventHandler
    Public Shadows Event RowDirtyStateNeeded As System.Windows.Forms.QuestionEventHandler
    Public Shadows Event RowDividerDoubleClick As System.Windows.Forms.DataGridViewRowDividerDoubleClickEventHandler
    Public Shadows Event RowDividerHeightChanged As System.Windows.Forms.DataGridViewRowEventHandler
    Public Shadows Event RowEnter As System.Windows.Forms.DataGridViewCellEventHandler
    Public Shadows Event RowErrorTextChanged As System.Windows.Forms.DataGridViewRowEventHandler
    Public Shadows Event RowErrorTextNeeded As System.Windows.Forms.DataGridViewRowErrorTextNeededEventHandler
    Public Shadows Event RowHeaderCellChanged As System.Windows.Forms.DataGridViewRowEventHandler
    Public Shadows Event RowHeaderMouseClick As System.Windows.Forms.DataGridViewCellMouseEventHandler
    Public Shadows Event RowHeaderMouseDoubleClick As System.Windows.Forms.DataGridViewCellMouseEventHandler
    Public Shadows Event RowHeadersBorderStyleChanged As System.EventHandler
    Public Shadows Event RowHeadersDefaultCellStyleChanged As System.EventHandler
    Public Shadows Event RowHeadersWidthChanged As System.EventHandler
    Public Shadows Event RowHeadersWidthSizeModeChanged As System.Windows.Forms.DataGridViewAutoSizeModeEventHandler
    Public Shadows Event RowHeightChanged As System.Windows.Forms.DataGridViewRowEventHandler
    Public Shadows Event RowHeightInfoNeeded As System.Windows.Forms.DataGridViewRowHeightInfoNeededEventHandler
    Public Shadows Event RowHeightInfoPushed As System.Windows.Forms.DataGridViewRowHeightInfoPushedEventHandler
    Public Shadows Event RowLeave As System.Windows.Forms.DataGridViewCellEventHandler
    Public Shadows Event RowMinimumHeightChanged As System.Windows.Forms.DataGridViewRowEventHandler
    Public Shadows Event RowPostPaint As System.Windows.Forms.DataGridViewRowPostPaintEventHandler
    Public Shadows Event RowPrePaint As System.Windows.Forms.DataGridViewRowPrePaintEventHandler
    Public Shadows Event RowsAdded As System.Windows.Forms.DataGridViewRowsAddedEventHandler
    Public Shadows Event RowsDefaultCellStyleChanged As System.EventHandler
    Public Shadows Event RowsRemoved As System.Windows.Forms.DataGridViewRowsRemovedEventHandler
    Public Shadows Event RowStateChanged As System.Windows.Forms.DataGridViewRowStateChangedEventHandler
    Public Shadows Event RowUnshared As System.Windows.Forms.DataGridViewRowEventHandler
    Public Shadows Event RowValidated As System.Windows.Forms.DataGridViewCellEventHandler
    Public Shadows Event RowValidating As System.Windows.Forms.DataGridViewCellCancelEventHandler
    Public Shadows Event SelectionChanged As System.EventHandler
    Public Shadows Event SortCompare As System.Windows.Forms.DataGridViewSortCompareEventHandler
    Public Shadows Event Sorted As System.EventHandler
    Public Shadows Event UserAddedRow As System.Windows.Forms.DataGridViewRowEventHandler
    Public Shadows Event UserDeletedRow As System.Windows.Forms.DataGridViewRowEventHandler
    Public Shadows Event UserDeletingRow As System.Windows.Forms.DataGridViewRowCancelEventHandler
#End Region ' EVENTS '


#Region " PROPERTIES "
    ''' <summary>
    ''' Created on the first key press that arrives while UseDelayedKeyPress is on, and kept after
    ''' that. Turning the option off later stops calls into it but does not release it.
    ''' </summary>
    Private m_objDelayedEvent As DelayKeyPressHandler
    ''' <summary>
    ''' Backs UseDelayedKeyPress. It is read on every key press, so a change takes effect with the
    ''' next key.
    ''' </summary>
    Private m_blnDelayKeyPress As Boolean
    ''' <summary>
    ''' Backs MatchDelayedKeyPress. It is read inside the delayed callback, so the value at callback
    ''' time counts, not the value when the key went down.
    ''' </summary>
    Private m_blnMatchDelayKeyPress As Boolean
    ''' <summary>
    ''' Backs DelayedKeyPressMember, the column name the typed-key match passes to FindRows. Nothing
    ''' is allowed here until matching is actually switched on.
    ''' </summary>
    Private m_strDelayKeyPressMember As String
    ''' <summary>
    ''' Starts at 500, the property's DefaultValue; the timer rejects 0.
    ''' </summary>
    Private m_intKeyPressDelay As Integer = 500


    ''' <summary>
    ''' The delayed key-press settings keep their field defaults: off, delay 500, member name Nothing.
    ''' </summary>
    Public Sub New()
      ' Runs before anything else the control does, because every forwarding member below reaches
      ' through DataGridView1.
      Call Me.InitializeComponent()

    End Sub

    Public ReadOnly Property DataGridView() As System.Windows.Forms.DataGridView
      Get
        ' Gives callers the inner grid itself, for anything the wrappers here do not cover. Events
        ' subscribed on it directly are separate from the proxied events of this control.
        DataGridView = Me.DataGridView1
      End Get
    End Property

    Public Property UseDelayedKeyPress() As Boolean
      Get
        ' A plain flag; nothing is created when it turns on. The DelayKeyPressHandler appears only
        ' with the first key press after that.
        UseDelayedKeyPress = m_blnDelayKeyPress
      End Get
      Set(ByVal Value As Boolean)
        ' Turning this off and on again reuses the existing m_objDelayedEvent, with the delay it
        ' was built with.
        m_blnDelayKeyPress = Value
      End Set
    End Property

    ''' <summary>
    ''' DefaultValue only tells the designer which value it may leave unwritten and what a reset
    ''' returns to; the field starts at the same 500. The value is read once, when the
    ''' DelayKeyPressHandler is first created, so later changes are not passed on from here to a
    ''' handler that already exists.
    ''' </summary>
    <DefaultValue(500)> _
    Public Property KeyPressDelay() As Integer
      Get
        Return m_intKeyPressDelay
      End Get
      Set(ByVal Value As Integer)
        ' There is no range check here. The value reaches the DelayKeyPressHandler constructor
        ' unchanged on the first delayed key press.
        m_intKeyPressDelay = Value
      End Set
    End Property

    Public Property MatchDelayedKeyPress() As Boolean
      Get
        ' Only matters while UseDelayedKeyPress is also on, because the delayed callback is the
        ' only place it is read.
        MatchDelayedKeyPress = m_blnMatchDelayKeyPress
      End Get
      Set(ByVal Value As Boolean)
        ' Setting it on without a valid DelayedKeyPressMember makes the next delayed callback run
        ' FindRows with that column name. Whatever FindRows does with a bad name then happens
        ' inside the callback.
        m_blnMatchDelayKeyPress = Value
      End Set
    End Property

    Public Property DelayedKeyPressMember() As String
      Get
        ' Holds a column name of the bound DataView's table, not a grid column name. FindRows uses
        ' it in a DataTable.Select filter expression.
        DelayedKeyPressMember = m_strDelayKeyPressMember
      End Get
      Set(ByVal Value As String)
        ' The value is stored as given and not checked against the table's columns until a match
        ' runs.
        m_strDelayKeyPressMember = Value
      End Set
    End Property

    ''' <summary>
    ''' Callback given to DelayKeyPressHandler, so its signature must match DelayedKeyPressEvent.
    ''' With MatchDelayedKeyPress on, it first selects and shows the row whose
    ''' DelayedKeyPressMember column matches the typed keys.
    ''' sender is whatever DataGridView1_KeyPress passed on, which is the inner grid.
    ''' </summary>
    Private Sub RaiseDelayedKeyPressed(ByVal sender As Object, ByVal strInputKeys As String)
      ' Selecting first means DelayedKeyPress subscribers already see the matched row as selected
      ' and current. If no row matches, or strInputKeys is empty, the selection stays as it was.
      If m_blnMatchDelayKeyPress Then Me.SelectAndDisplayRow(m_strDelayKeyPressMember, strInputKeys)
      ' Raised whether or not a row matched, so subscribers get every delayed batch of keys.
      RaiseEvent DelayedKeyPress(sender, strInputKeys)
    End Sub

    ''' <summary>
    ''' Returns the data rows matching strCriteria, looked up in the table behind the DataView the
    ''' grid is bound to. DataSource must be a DataView: a DataTable there fails the CType with
    ''' InvalidCastException, and Nothing leaves dv empty so the next line throws. The result is
    ''' never Nothing; no match gives an empty array, so callers can test Length.
    ''' </summary>
    Public Function FindRows(ByVal strColumn As String, ByVal strCriteria As String) As DataRow()
      ' Every branch below assigns a real array, so this Nothing never reaches the caller.
      Dim aryRows() As DataRow = Nothing

      ' Pick up the underlying datasource from the grid.
      Dim dv As DataView = CType(Me.DataSource, DataView)

      ' This test picks between two lookups: for a column that does not hold text, a primary-key
      ' Find, which returns at most one row; for a text column, a Like search over strColumn,
      ' which can return many.
      If Not dv.ContainsTextColumn(strColumn) Then
        ' Find searches the table's primary key, not strColumn; strColumn here only decided which
        ' branch runs. A table without a primary key makes Find throw MissingPrimaryKeyException.
        Dim datRow As DataRow = dv.Table.Rows.Find(strCriteria)
        If datRow IsNot Nothing Then
          ' Wraps the single key match so both branches hand back an array.
          aryRows = New DataRow() {datRow}
        Else
          ' An empty array rather than Nothing, matching what Select returns when nothing matches.
          aryRows = New DataRow() {}
        End If
      Else
        ' Doubling each single quote keeps an apostrophe inside the string literal. For example,
        ' Name with O'Brien builds the filter Name Like '*O''Brien*'. Select searches dv.Table, so
        ' the view's RowFilter and Sort do not apply, and rows come back in table order.
        aryRows = dv.Table.Select(strColumn & " Like '*" & strCriteria.Replace("'", "''") & "*'")
      End If


      ' SelectAndDisplayRow takes element 0 of this array, so with many matches the first in table
      ' order wins.
      Return aryRows

    End Function

    ''' <summary>
    ''' Returns the 1st row of data after the currently selected row
    ''' </summary>
    Public Function FindNextRow(ByVal strColumn As String, ByVal strCriteria As String) As DataRow

      ' Pick up the underlying datasource from the grid.
      Dim dv As DataView = CType(Me.DataSource, DataView)

      ' Find the index of the currently selected row
      Dim intCurrentRow As Integer = -1
      ' SelectedRow is a grid row index. It is treated as a position in the DataView and then
      ' turned into the row's position in dv.Table, because the scan below walks the table in
      ' table order. With no selected row, intCurrentRow stays -1.
      If Me.SelectedRow >= 0 Then
        ' Item(i).Row gives the DataRow behind the view position, and IndexOf finds it in the
        ' table, which may differ from the view position when the view is sorted or filtered.
        intCurrentRow = dv.Table.Rows.IndexOf(dv.Item(Me.SelectedRow).Row)
      End If

      ' Start at the row after it, wrapping round to the first row
      Dim intStartRow As Integer
      ' Wraps to the top when the current row is the table's last. For example, with five rows and
      ' the current row at table index 4, the start is 0. With an empty table, -1 >= -1 also lands
      ' here.
      If intCurrentRow >= dv.Table.Rows.Count - 1 Then
        ' Row 0 must exist for the next lookup, so the table needs at least one row.
        intStartRow = 0
      Else
        ' Current row 2 of 5 gives start 3. With no selection, -1 gives start 0.
        intStartRow = intCurrentRow + 1
      End If
      ' This row is used only to reach the table's Columns collection, which is dv.Table itself.
      Dim datRow As DataRow = dv.Table.Rows(intStartRow)

      ' Resolves the column by name once, so the loop indexes each row by position.
      Dim intColumnIndex As Integer = dv.Table.Columns.IndexOf(datRow.Table.Columns(strColumn))

      ' Find next matching row
      Dim datFoundRow As DataRow = Nothing
      ' The scan runs from intStartRow to the last row and does not come round again. For example,
      ' with start 3 of 5 and the only match at row 1, rows 3 and 4 are tried and the result is
      ' Nothing.
      For intRow As Integer = intStartRow To dv.Table.Rows.Count - 1
        ' The cell is compared as text. A DBNull cell turns into an empty string. The criteria is
        ' wrapped in asterisks, the same shape as the filter FindRows builds, and is not
        ' quote-doubled here because it is not part of a filter expression.
        If dv.Table.Rows(intRow).Item(intColumnIndex).ToString().Like("*" & strCriteria & "*") Then
          ' The first hit in table order ends the search.
          datFoundRow = dv.Table.Rows(intRow)
          Exit For
        End If
      Next intRow

      ' Nothing when no row from the start row to the end matches.
      Return datFoundRow

    End Function

    ''' <summary>
    ''' Return the index of the currently focused row in the grid
    ''' </summary>
    Public ReadOnly Property SelectedRow() As Integer
      Get
        ' Collects the grid indexes of the fully selected rows. Rows where only some cells are
        ' selected are not in SelectedRows, so outside row selection this can stay empty.
        Dim rowArray As ArrayList = New ArrayList()

        ' The order of indexes is the order SelectedRows enumerates. With MultiSelect off, as
        ' TextGridMode sets, there is at most one.
        For Each r As DataGridViewRow In Me.DataGridView1.SelectedRows
          rowArray.Add(r.Index)
        Next r

        ' An empty selection gives -1, the same "none" value SelectAndDisplayRow(Integer) ignores.
        If rowArray.Count > 0 Then
          ' Takes the last entry collected. The boxed Integer reaches Integer.Parse as its string
          ' form and comes back as the same number.
          Return Integer.Parse((rowArray(rowArray.Count - 1)))
        Else
          Return -1
        End If

      End Get
    End Property

    ''' <summary>
    ''' Selects, makes current and scrolls to the grid row at intRowIndex, an index into Rows.
    ''' Passing -1 does nothing, so SelectedRow or CursorRowIndex can be handed in directly.
    ''' </summary>
    Public Sub SelectAndDisplayRow(ByVal intRowIndex As Integer)
      ' Only -1 is filtered. Any other index outside Rows makes the Rows indexer below throw.
      If intRowIndex = -1 Then Exit Sub
      ' The IsNothing test only guards against a Nothing row; it does not catch an out-of-range
      ' index.
      Dim dgr As DataGridViewRow = Me.DataGridView1.Rows(intRowIndex)
      If IsNothing(dgr) = False Then
        ' The cursor moves to the row, which brings it into view (Mono does not scroll to
        ' FirstDisplayedScrollingRowIndex below).
        Me.CursorRowIndex = intRowIndex
        ' Clearing first leaves only the target row selected, even when MultiSelect is True.
        Me.DataGridView1.ClearSelection()
        ' After ClearSelection this is the only selected row. SelectedRow then returns this index
        ' when the grid is in row selection.
        dgr.Selected = True
        ' Puts the target row at the top of the visible area where the grid can scroll that far;
        ' near the end of the list, the grid shows fewer rows below it.
        Me.DataGridView1.FirstDisplayedScrollingRowIndex = intRowIndex
      End If
    End Sub

    ''' <summary>
    ''' Finds the first data row whose strColumn matches strCriteria and shows its grid row. The
    ''' table must hold a RowNo column whose value is that row's grid index. For example, typing
    ''' "smi" with Name as the column, where the first match has RowNo 7, selects and scrolls to
    ''' grid row 7.
    ''' </summary>
    Public Sub SelectAndDisplayRow(ByVal strColumn As String, ByVal strCriteria As String)
      ' In Visual Basic, Nothing compares equal to "", so Nothing criteria also return here
      ' without a lookup.
      If strCriteria = "" Then Exit Sub
      Dim dtr() As DataRow = Me.FindRows(strColumn, strCriteria)
      ' No match leaves the selection and the current cell unchanged.
      If dtr.Length > 0 Then
        ' The grid index is read from the RowNo column, not worked out from positions. A DBNull
        ' there makes CInt throw, and a RowNo past the grid's rows makes the Rows indexer throw.
        Call Me.SelectAndDisplayRow(CInt(dtr(0).Item("RowNo")))
      End If
    End Sub

    ''' <summary>
    ''' The row of the grid's current cell (the cursor), -1 when there is none. Setting it moves the
    ''' cursor to that row, in the same column (the first when there is none).
    ''' </summary>
    Public Property CursorRowIndex() As Integer
      Get
        ' Reads Y of CurrentCellAddress, which the grid keeps at -1 when there is no current cell.
        Return Me.DataGridView1.CurrentCellAddress.Y
      End Get
      Set(ByVal Value As Integer)
        ' Keeps the cursor's column and moves only the row. For example, with the current cell at
        ' column 3 and row 5, setting 9 gives (3, 9); with no current cell the column becomes 0. A
        ' row outside the grid makes the indexer throw.
        Me.DataGridView1.CurrentCell = Me.DataGridView1(Math.Max(Me.CursorColIndex, 0), Value)
      End Set
    End Property

    ''' <summary>
    ''' The column of the grid's current cell, -1 when there is none.
    ''' </summary>
    Public ReadOnly Property CursorColIndex() As Integer
      Get
        ' X of CurrentCellAddress. The setter of CursorRowIndex clamps this at 0 before using it.
        Return Me.DataGridView1.CurrentCellAddress.X
      End Get
    End Property

    Private m_strTextDescriptionColumn As String
    Private m_eTextGridMode As DataGridTextGridMode

    ''' <summary>
    ''' The name of the column that describes each row; Nothing for none.
    ''' </summary>
    Public Property TextDescriptionColumn() As String
      Get
        Return m_strTextDescriptionColumn
      End Get
      Set(ByVal Value As String)
        m_strTextDescriptionColumn = Value
      End Set
    End Property

    ''' <summary>
    ''' SelectableRows makes the grid a read-only list whose rows are picked whole, one at a time.
    ''' </summary>
    Public Property TextGridMode() As DataGridTextGridMode
      Get
        ' Reports the last value set. It is not worked out again from the grid's ReadOnly,
        ' SelectionMode or MultiSelect, which can change separately afterwards.
        Return m_eTextGridMode
      End Get
      Set(ByVal Value As DataGridTextGridMode)
        ' Stored as given; the three grid settings below follow on every set, whatever the value.
        m_eTextGridMode = Value
        ' Setting ReadOnly, SelectionMode or MultiSelect directly later changes the grid without
        ' changing what TextGridMode reports.
        Me.DataGridView1.ReadOnly = True
        ' Whole-row selection keeps SelectedRows filled, so SelectedRow and FindNextRow see the
        ' clicked row.
        Me.DataGridView1.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        ' With a single selection, SelectedRow has exactly one row to report, or none.
        Me.DataGridView1.MultiSelect = False
      End Set
    End Property

    ''' <summary>
    ''' A designer's BeginInit and EndInit go to the inner grid.
    ''' </summary>
    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
      ' The cast reaches the inner grid's own interface methods, so designer code that brackets
      ' property settings with BeginInit and EndInit on this control brackets the grid too.
      CType(Me.DataGridView1, ISupportInitialize).BeginInit()
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
      ' Ends the grid's initialization and must pair with a BeginInit before it.
      CType(Me.DataGridView1, ISupportInitialize).EndInit()
    End Sub
#End Region

#Region " HELPER METHODS "
    ''' <summary>
    ''' Runs for every key the inner grid reports as a KeyPress. It raises KeyPress first, so plain
    ''' subscribers see the key before the delayed mechanism does.
    ''' </summary>
    Private Sub DataGridView1_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles DataGridView1.KeyPress

      ' The args object is the grid's own, so a subscriber setting e.Handled affects how the grid
      ' treats the key.
      RaiseEvent KeyPress(sender, e)
      ' Each key press leaves only the vertical scroll bar, whatever the ScrollBars property held
      ' before.
      Me.DataGridView1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
      ' The flag is read per key, so keys pressed while it is off never reach the delayed handler.
      If m_blnDelayKeyPress = True Then
        ' Creates the handler once. The delay used is KeyPressDelay at that moment, and the
        ' callback is RaiseDelayedKeyPressed, whose signature must stay in line with
        ' DelayedKeyPressEvent.
        If IsNothing(m_objDelayedEvent) = True Then
          Dim objCallback As DelayKeyPressHandler.DelayedKeyPressEvent = AddressOf RaiseDelayedKeyPressed
          m_objDelayedEvent = New DelayKeyPressHandler(objCallback, m_intKeyPressDelay)
        End If
        ' Hands over the inner grid as sender; RaiseDelayedKeyPressed later passes that same
        ' sender to DelayedKeyPress.
        m_objDelayedEvent.DelayCall(sender, e)
      End If
    End Sub

    ''' <summary>
    ''' The wheel handler is attached when Load fires, not through a Handles clause, so the font
    ''' zoom works only once the control has loaded.
    ''' </summary>
    Private Sub K1DataGrid_Load(sender As Object, e As System.EventArgs) Handles Me.Load
      ' AddHandler adds a subscription each time it runs; Load is the only place it runs here.
      AddHandler Me.DataGridView1.MouseWheel, AddressOf DataGridView1_MouseWheel
    End Sub
#End Region

#Region " MOUSE WHEEL HANDLERS "

    ''' <summary>
    ''' Steps the grid font one notch per wheel event, whatever the size of e.Delta, and keeps it
    ''' between the limits below. A Delta of 0 matches neither case and leaves the size alone.
    ''' </summary>
    Private Sub DataGridView1_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs)

      ' The current size in the font's own unit, which after the first step is points.
      Dim sngSize As Single = Me.DataGridView1.Font.Size
      Select Case e.Delta
        Case Is > 0
          ' Grows by 15 percent only while the result stays under 15. For example, 8.25 steps to
          ' 9.49, 10.91, 12.55 and 14.43; the next step would give about 16.6, so the font stays
          ' at 14.43.
          If sngSize * 1.15F < 15 Then
            ' The new Font keeps only the family and the size. Bold, Italic and other styles are
            ' dropped, and the unit becomes points. DefaultCellStyle takes the new Font below; row,
            ' column and cell styles that set their own Font do not follow the change.
            Me.DataGridView1.Font = New System.Drawing.Font(Me.DataGridView1.Font.FontFamily, sngSize * 1.15F)
          End If

        Case Is < 0
          ' Shrinks by the same factor only while the result stays above 6. For example, 8.25
          ' steps to 7.17 and then 6.24; the next step would give about 5.42, so the font stays at
          ' 6.24.
          If sngSize / 1.15F > 6 Then
            ' Shrinking back after growing does not land exactly on the start size, since each
            ' step rounds in Single arithmetic.
            Me.DataGridView1.Font = New System.Drawing.Font(Me.DataGridView1.Font.FontFamily, sngSize / 1.15F)
          End If
      End Select
      ' Mono's grid keeps its own copy of the font in DefaultCellStyle, so the cells follow only
      ' through it.
      Me.DataGridView1.DefaultCellStyle.Font = Me.DataGridView1.Font
    End Sub
#End Region

    ''' <summary>
    ''' From here the members only pass through to the inner grid: they return its result unchanged
    ''' and keep its exceptions and rules. Overridable ones such as this can be overridden in a
    ''' subclass. The inner grid's own painting and keyboard handling still call its own methods,
    ''' though, and never these wrappers.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Public Overridable Overloads Function AdjustColumnHeaderBorderStyle(ByVal dataGridViewAdvancedBorderStyleInput As System.Windows.Forms.DataGridViewAdvancedBorderStyle, ByVal dataGridViewAdvancedBorderStylePlaceholder As System.Windows.Forms.DataGridViewAdvancedBorderStyle, ByVal isFirstDisplayedColumn As Boolean, ByVal isLastVisibleColumn As Boolean) As System.Windows.Forms.DataGridViewAdvancedBorderStyle
      Return Me.DataGridView1.AdjustColumnHeaderBorderStyle(dataGridViewAdvancedBorderStyleInput, dataGridViewAdvancedBorderStylePlaceholder, isFirstDisplayedColumn, isLastVisibleColumn)
    End Function
    ''' <summary>
    ''' With includeInvisibleCells False, hidden cells are left out of the check.
    ''' </summary>
    Public Function AreAllCellsSelected(ByVal includeInvisibleCells As Boolean) As Boolean
      Return Me.DataGridView1.AreAllCellsSelected(includeInvisibleCells)
    End Function
    ''' <summary>
    ''' Column indexes here and in the other wrappers refer to the inner grid's Columns collection,
    ''' the same one the Columns property returns.
    ''' </summary>
    Public Sub AutoResizeColumn(ByVal columnIndex As Integer)
      Me.DataGridView1.AutoResizeColumn(columnIndex)
    End Sub
    ''' <summary>
    ''' This overload sizes by the mode given rather than by the column's own AutoSizeMode.
    ''' </summary>
    Public Sub AutoResizeColumn(ByVal columnIndex As Integer, ByVal autoSizeColumnMode As System.Windows.Forms.DataGridViewAutoSizeColumnMode)
      Me.DataGridView1.AutoResizeColumn(columnIndex, autoSizeColumnMode)
    End Sub
    ''' <summary>
    ''' Sizes the header row to its content once; it does not switch on automatic sizing.
    ''' </summary>
    Public Sub AutoResizeColumnHeadersHeight()
      Me.DataGridView1.AutoResizeColumnHeadersHeight()
    End Sub
    Public Sub AutoResizeColumnHeadersHeight(ByVal columnIndex As Integer)
      Me.DataGridView1.AutoResizeColumnHeadersHeight(columnIndex)
    End Sub
    ''' <summary>
    ''' Sizes all columns once to their content; later data changes do not resize them again.
    ''' </summary>
    Public Sub AutoResizeColumns()
      Me.DataGridView1.AutoResizeColumns()
    End Sub
    Public Sub AutoResizeColumns(ByVal autoSizeColumnsMode As System.Windows.Forms.DataGridViewAutoSizeColumnsMode)
      Me.DataGridView1.AutoResizeColumns(autoSizeColumnsMode)
    End Sub
    ''' <summary>
    ''' Row indexes here are grid indexes into Rows, the same space SelectAndDisplayRow uses.
    ''' </summary>
    Public Sub AutoResizeRow(ByVal rowIndex As Integer)
      Me.DataGridView1.AutoResizeRow(rowIndex)
    End Sub
    Public Sub AutoResizeRow(ByVal rowIndex As Integer, ByVal autoSizeRowMode As System.Windows.Forms.DataGridViewAutoSizeRowMode)
      Me.DataGridView1.AutoResizeRow(rowIndex, autoSizeRowMode)
    End Sub
    ''' <summary>
    ''' A one-time resize of the row-header column; RowHeadersWidthSizeMode, not this call, decides
    ''' whether it keeps following content.
    ''' </summary>
    Public Sub AutoResizeRowHeadersWidth(ByVal rowHeadersWidthSizeMode As System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode)
      Me.DataGridView1.AutoResizeRowHeadersWidth(rowHeadersWidthSizeMode)
    End Sub
    Public Sub AutoResizeRowHeadersWidth(ByVal rowIndex As Integer, ByVal rowHeadersWidthSizeMode As System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode)
      Me.DataGridView1.AutoResizeRowHeadersWidth(rowIndex, rowHeadersWidthSizeMode)
    End Sub
    ''' <summary>
    ''' Like AutoResizeColumns, a single pass over the rows.
    ''' </summary>
    Public Sub AutoResizeRows()
      Me.DataGridView1.AutoResizeRows()
    End Sub
    Public Sub AutoResizeRows(ByVal autoSizeRowsMode As System.Windows.Forms.DataGridViewAutoSizeRowsMode)
      Me.DataGridView1.AutoResizeRows(autoSizeRowsMode)
    End Sub
    ''' <summary>
    ''' Starts editing the current cell and reports whether editing started. Overriding this does
    ''' not affect edits the user starts by typing or clicking in the grid.
    ''' </summary>
    Public Overridable Overloads Function BeginEdit(ByVal selectAll As Boolean) As Boolean
      Return Me.DataGridView1.BeginEdit(selectAll)
    End Function
    ''' <summary>
    ''' Drops the pending value of the cell being edited, as the grid does for Escape.
    ''' </summary>
    Public Function CancelEdit() As Boolean
      Return Me.DataGridView1.CancelEdit()
    End Function
    ''' <summary>
    ''' The same call SelectAndDisplayRow makes before selecting its target row.
    ''' </summary>
    Public Sub ClearSelection()
      Me.DataGridView1.ClearSelection()
    End Sub
    ''' <summary>
    ''' Pushes the editing value into the cell without leaving edit mode. The context is passed on
    ''' to DataError if the commit fails.
    ''' </summary>
    Public Function CommitEdit(ByVal context As System.Windows.Forms.DataGridViewDataErrorContexts) As Boolean
      Return Me.DataGridView1.CommitEdit(context)
    End Function
    ''' <summary>
    ''' Counts are taken from the inner grid's visible area, not the UserControl's.
    ''' </summary>
    Public Function DisplayedColumnCount(ByVal includePartialColumns As Boolean) As Integer
      Return Me.DataGridView1.DisplayedColumnCount(includePartialColumns)
    End Function
    Public Function DisplayedRowCount(ByVal includePartialRow As Boolean) As Integer
      Return Me.DataGridView1.DisplayedRowCount(includePartialRow)
    End Function
    ''' <summary>
    ''' Leaves edit mode and returns False when the value cannot be committed.
    ''' </summary>
    Public Function EndEdit() As Boolean
      Return Me.DataGridView1.EndEdit()
    End Function
    Public Function EndEdit(ByVal context As System.Windows.Forms.DataGridViewDataErrorContexts) As Boolean
      Return Me.DataGridView1.EndEdit(context)
    End Function
    ''' <summary>
    ''' The filter picks which cell states are counted, for example only Selected cells.
    ''' </summary>
    Public Function GetCellCount(ByVal includeFilter As System.Windows.Forms.DataGridViewElementStates) As Integer
      Return Me.DataGridView1.GetCellCount(includeFilter)
    End Function
    ''' <summary>
    ''' Rectangles from these three methods are in the inner grid's client coordinates.
    ''' </summary>
    Public Function GetCellDisplayRectangle(ByVal columnIndex As Integer, ByVal rowIndex As Integer, ByVal cutOverflow As Boolean) As System.Drawing.Rectangle
      Return Me.DataGridView1.GetCellDisplayRectangle(columnIndex, rowIndex, cutOverflow)
    End Function
    ''' <summary>
    ''' Builds the clipboard data for the current selection. An override here is not used by the
    ''' grid's own copy shortcut, which calls the inner grid's method.
    ''' </summary>
    Public Overridable Function GetClipboardContent() As System.Windows.Forms.DataObject
      Return Me.DataGridView1.GetClipboardContent()
    End Function
    Public Function GetColumnDisplayRectangle(ByVal columnIndex As Integer, ByVal cutOverflow As Boolean) As System.Drawing.Rectangle
      Return Me.DataGridView1.GetColumnDisplayRectangle(columnIndex, cutOverflow)
    End Function
    Public Function GetRowDisplayRectangle(ByVal rowIndex As Integer, ByVal cutOverflow As Boolean) As System.Drawing.Rectangle
      Return Me.DataGridView1.GetRowDisplayRectangle(rowIndex, cutOverflow)
    End Function
    ''' <summary>
    ''' x and y are taken in the inner grid's client coordinates. A point measured on this
    ''' UserControl has to be mapped to the grid first wherever the two origins differ.
    ''' </summary>
    Public Function HitTest(ByVal x As Integer, ByVal y As Integer) As System.Windows.Forms.DataGridView.HitTestInfo
      Return Me.DataGridView1.HitTest(x, y)
    End Function
    ''' <summary>
    ''' Only repaints; cell values are not read again.
    ''' </summary>
    Public Sub InvalidateCell(ByVal dataGridViewCell As System.Windows.Forms.DataGridViewCell)
      Me.DataGridView1.InvalidateCell(dataGridViewCell)
    End Sub
    Public Sub InvalidateCell(ByVal columnIndex As Integer, ByVal rowIndex As Integer)
      Me.DataGridView1.InvalidateCell(columnIndex, rowIndex)
    End Sub
    Public Sub InvalidateColumn(ByVal columnIndex As Integer)
      Me.DataGridView1.InvalidateColumn(columnIndex)
    End Sub
    Public Sub InvalidateRow(ByVal rowIndex As Integer)
      Me.DataGridView1.InvalidateRow(rowIndex)
    End Sub
    ''' <summary>
    ''' Used when a custom editing control has to tell the grid that the current cell changed.
    ''' </summary>
    Public Overridable Sub NotifyCurrentCellDirty(ByVal dirty As Boolean)
      Me.DataGridView1.NotifyCurrentCellDirty(dirty)
    End Sub
    ''' <summary>
    ''' Hidden from IntelliSense. It forwards to the inner grid, so a call on this control resets
    ''' the grid's text, not the UserControl's own.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Public Overrides Sub ResetText()
      Me.DataGridView1.ResetText()
    End Sub
    ''' <summary>
    ''' Selects everything; with MultiSelect off, the grid does not select more than one row or
    ''' cell.
    ''' </summary>
    Public Sub SelectAll()
      Me.DataGridView1.SelectAll()
    End Sub
    ''' <summary>
    ''' Sorts by the comparer's order. The inner grid refuses this overload while it has a
    ''' DataSource.
    ''' </summary>
    Public Overridable Overloads Sub [Sort](ByVal comparer As System.Collections.IComparer)
      Me.DataGridView1.Sort(comparer)
    End Sub
    ''' <summary>
    ''' On a grid bound to a DataView, the sort goes through the data source, and FindNextRow still
    ''' walks the table in its unsorted order.
    ''' </summary>
    Public Overridable Overloads Sub [Sort](ByVal dataGridViewColumn As System.Windows.Forms.DataGridViewColumn, ByVal direction As System.ComponentModel.ListSortDirection)
      Me.DataGridView1.Sort(dataGridViewColumn, direction)
    End Sub
    ''' <summary>
    ''' Asks the grid to fetch the cell's error text again, raising CellErrorTextNeeded where the
    ''' grid uses it.
    ''' </summary>
    Public Sub UpdateCellErrorText(ByVal columnIndex As Integer, ByVal rowIndex As Integer)
      Me.DataGridView1.UpdateCellErrorText(columnIndex, rowIndex)
    End Sub
    Public Sub UpdateCellValue(ByVal columnIndex As Integer, ByVal rowIndex As Integer)
      Me.DataGridView1.UpdateCellValue(columnIndex, rowIndex)
    End Sub
    ''' <summary>
    ''' Refreshes a row's error text; the second overload covers rowIndexStart through rowIndexEnd.
    ''' </summary>
    Public Sub UpdateRowErrorText(ByVal rowIndex As Integer)
      Me.DataGridView1.UpdateRowErrorText(rowIndex)
    End Sub
    Public Sub UpdateRowErrorText(ByVal rowIndexStart As Integer, ByVal rowIndexEnd As Integer)
      Me.DataGridView1.UpdateRowErrorText(rowIndexStart, rowIndexEnd)
    End Sub
    ''' <summary>
    ''' In virtual mode this makes the grid ask again for height through RowHeightInfoNeeded.
    ''' </summary>
    Public Sub UpdateRowHeightInfo(ByVal rowIndex As Integer, ByVal updateToEnd As Boolean)
      Me.DataGridView1.UpdateRowHeightInfo(rowIndex, updateToEnd)
    End Sub
    <Browsable(False)> _
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Public Overridable ReadOnly Property AdjustedTopLeftHeaderBorderStyle() As System.Windows.Forms.DataGridViewAdvancedBorderStyle
      Get
        ' This and the three Advanced border-style properties return the inner grid's objects, not
        ' copies kept by this control.
        Return Me.DataGridView1.AdjustedTopLeftHeaderBorderStyle
      End Get
    End Property
    <EditorBrowsable(EditorBrowsableState.Advanced)> _
    <Browsable(False)> _
    Public ReadOnly Property AdvancedCellBorderStyle() As System.Windows.Forms.DataGridViewAdvancedBorderStyle
      Get
        ' Hidden from the property grid; changes made through the returned object show on the
        ' grid.
        Return Me.DataGridView1.AdvancedCellBorderStyle
      End Get
    End Property
    <Browsable(False)> _
    <EditorBrowsable(EditorBrowsableState.Advanced)> _
    Public ReadOnly Property AdvancedColumnHeadersBorderStyle() As System.Windows.Forms.DataGridViewAdvancedBorderStyle
      Get
        Return Me.DataGridView1.AdvancedColumnHeadersBorderStyle
      End Get
    End Property
    <Browsable(False)> _
    <EditorBrowsable(EditorBrowsableState.Advanced)> _
    Public ReadOnly Property AdvancedRowHeadersBorderStyle() As System.Windows.Forms.DataGridViewAdvancedBorderStyle
      Get
        Return Me.DataGridView1.AdvancedRowHeadersBorderStyle
      End Get
    End Property
    ''' <summary>
    ''' The Category and Description strings on these wrappers are literal text, shown in the
    ''' property grid as written.
    ''' </summary>
    <Category("CatBehavior")> _
    <DefaultValue(True)> _
    <Description("DataGridView_AllowUserToAddRowsDescr")> _
    Public Property AllowUserToAddRows() As Boolean
      Get
        ' With this on, the grid shows an extra new-row line at the end; its index is NewRowIndex.
        Return Me.DataGridView1.AllowUserToAddRows
      End Get
      Set(ByVal value As Boolean)
        Me.DataGridView1.AllowUserToAddRows = value
      End Set
    End Property
    <Category("CatBehavior")> _
    <DefaultValue(True)> _
    <Description("DataGridView_AllowUserToDeleteRowsDescr")> _
    Public Property AllowUserToDeleteRows() As Boolean
      Get
        Return Me.DataGridView1.AllowUserToDeleteRows
      End Get
      Set(ByVal value As Boolean)
        Me.DataGridView1.AllowUserToDeleteRows = value
      End Set
    End Property
    <Category("CatBehavior")> _
    <DefaultValue(False)> _
    <Description("DataGridView_AllowUserToOrderColumnsDescr")> _
    Public Property AllowUserToOrderColumns() As Boolean
      Get
        Return Me.DataGridView1.AllowUserToOrderColumns
      End Get
      Set(ByVal value As Boolean)
        Me.DataGridView1.AllowUserToOrderColumns = value
      End Set
    End Property
    <Category("CatBehavior")> _
    <DefaultValue(True)> _
    <Description("DataGridView_AllowUserToResizeColumnsDescr")> _
    Public Property AllowUserToResizeColumns() As Boolean
      Get
        Return Me.DataGridView1.AllowUserToResizeColumns
      End Get
      Set(ByVal value As Boolean)
        Me.DataGridView1.AllowUserToResizeColumns = value
      End Set
    End Property
    <Category("CatBehavior")> _
    <DefaultValue(True)> _
    <Description("DataGridView_AllowUserToResizeRowsDescr")> _
    Public Property AllowUserToResizeRows() As Boolean
      Get
        Return Me.DataGridView1.AllowUserToResizeRows
      End Get
      Set(ByVal value As Boolean)
        Me.DataGridView1.AllowUserToResizeRows = value
      End Set
    End Property
    <Category("CatAppearance")> _
    <Description("DataGridView_AlternatingRowsDefaultCellStyleDescr")> _
    Public Property AlternatingRowsDefaultCellStyle() As System.Windows.Forms.DataGridViewCellStyle
      Get
        ' The alternating style is layered over RowsDefaultCellStyle on every other row.
        Return Me.DataGridView1.AlternatingRowsDefaultCellStyle
      End Get
      Set(ByVal value As System.Windows.Forms.DataGridViewCellStyle)
        Me.DataGridView1.AlternatingRowsDefaultCellStyle = value
      End Set
    End Property
    ''' <summary>
    ''' Hidden from the property grid, with a default of True. With it on, binding to a DataView
    ''' creates a column for each table column.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)> _
    <Browsable(False)> _
    <DefaultValue(True)> _
    Public Property AutoGenerateColumns() As Boolean
      Get
        Return Me.DataGridView1.AutoGenerateColumns
      End Get
      Set(ByVal value As Boolean)
        Me.DataGridView1.AutoGenerateColumns = value
      End Set
    End Property
    <Category("CatLayout")> _
    <DefaultValue(System.Windows.Forms.DataGridViewAutoSizeColumnsMode.None)> _
    <Description("DataGridView_AutoSizeColumnsModeDescr")> _
    Public Property AutoSizeColumnsMode() As System.Windows.Forms.DataGridViewAutoSizeColumnsMode
      Get
        ' Changes made here raise AutoSizeColumnsModeChanged on the inner grid, which is passed on
        ' through EventProxy.
        Return Me.DataGridView1.AutoSizeColumnsMode
      End Get
      Set(ByVal value As System.Windows.Forms.DataGridViewAutoSizeColumnsMode)
        Me.DataGridView1.AutoSizeColumnsMode = value
      End Set
    End Property
    <Category("CatLayout")> _
    <DefaultValue(System.Windows.Forms.DataGridViewAutoSizeRowsMode.None)> _
    <Description("DataGridView_AutoSizeRowsModeDescr")> _
    Public Property AutoSizeRowsMode() As System.Windows.Forms.DataGridViewAutoSizeRowsMode
      Get
        Return Me.DataGridView1.AutoSizeRowsMode
      End Get
      Set(ByVal value As System.Windows.Forms.DataGridViewAutoSizeRowsMode)
        Me.DataGridView1.AutoSizeRowsMode = value
      End Set
    End Property
    ''' <summary>
    ''' Carries no designer attributes, so it appears under the property grid's default category. It
    ''' is the grid's background behind the cells, not BackColor.
    ''' </summary>
    Public Property BackgroundColor() As System.Drawing.Color
      Get
        Return Me.DataGridView1.BackgroundColor
      End Get
      Set(ByVal value As System.Drawing.Color)
        Me.DataGridView1.BackgroundColor = value
      End Set
    End Property

    <Browsable(True)> _
    <Category("CatAppearance")> _
    <DefaultValue(System.Windows.Forms.DataGridViewCellBorderStyle.Single)> _
    <Description("DataGridView_CellBorderStyleDescr")> _
    Public Property CellBorderStyle() As System.Windows.Forms.DataGridViewCellBorderStyle
      Get
        ' Sets the lines between cells; the header borders have their own properties below.
        Return Me.DataGridView1.CellBorderStyle
      End Get
      Set(ByVal value As System.Windows.Forms.DataGridViewCellBorderStyle)
        Me.DataGridView1.CellBorderStyle = value
      End Set
    End Property
    ''' <summary>
    ''' Hidden from the designer. Setting it adds or removes unbound columns, and the inner grid
    ''' refuses it while bound to a DataSource.
    ''' </summary>
    <Browsable(False)> _
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <DefaultValue(0)> _
    <EditorBrowsable(EditorBrowsableState.Advanced)> _
    Public Property ColumnCount() As Integer
      Get
        Return Me.DataGridView1.ColumnCount
      End Get
      Set(ByVal value As Integer)
        Me.DataGridView1.ColumnCount = value
      End Set
    End Property
    <Browsable(True)> _
    <Category("CatAppearance")> _
    <DefaultValue(System.Windows.Forms.DataGridViewHeaderBorderStyle.Raised)> _
    <Description("DataGridView_ColumnHeadersBorderStyleDescr")> _
    Public Property ColumnHeadersBorderStyle() As System.Windows.Forms.DataGridViewHeaderBorderStyle
      Get
        ' The header border style has its own default of Raised, apart from CellBorderStyle.
        Return Me.DataGridView1.ColumnHeadersBorderStyle
      End Get
      Set(ByVal value As System.Windows.Forms.DataGridViewHeaderBorderStyle)
        Me.DataGridView1.ColumnHeadersBorderStyle = value
      End Set
    End Property
    <AmbientValue(CType(Nothing, String))> _
    <Category("CatAppearance")> _
    <Description("DataGridView_ColumnHeadersDefaultCellStyleDescr")> _
    Public Property ColumnHeadersDefaultCellStyle() As System.Windows.Forms.DataGridViewCellStyle
      Get
        ' The grid's DefaultCellStyle does not apply to headers; they take their fonts and colors
        ' from this.
        Return Me.DataGridView1.ColumnHeadersDefaultCellStyle
      End Get
      Set(ByVal value As System.Windows.Forms.DataGridViewCellStyle)
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = value
      End Set
    End Property
    <Category("CatAppearance")> _
    <Description("DataGridView_ColumnHeadersHeightDescr")> _
    <Localizable(True)> _
    Public Property ColumnHeadersHeight() As Integer
      Get
        ' Localizable, so the designer stores it with the localized resources. While
        ' ColumnHeadersHeightSizeMode auto-sizes, the grid sets this itself.
        Return Me.DataGridView1.ColumnHeadersHeight
      End Get
      Set(ByVal value As Integer)
        Me.DataGridView1.ColumnHeadersHeight = value
      End Set
    End Property
    <Category("CatBehavior")> _
    <DefaultValue(System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.EnableResizing)> _
    <Description("DataGridView_ColumnHeadersHeightSizeModeDescr")> _
    <RefreshProperties(RefreshProperties.All)> _
    Public Property ColumnHeadersHeightSizeMode() As System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode
      Get
        ' RefreshProperties.All makes the property grid read every property again after a change,
        ' since the header height can change with the mode.
        Return Me.DataGridView1.ColumnHeadersHeightSizeMode
      End Get
      Set(ByVal value As System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode)
        Me.DataGridView1.ColumnHeadersHeightSizeMode = value
      End Set
    End Property
    <Category("CatAppearance")> _
    <DefaultValue(True)> _
    <Description("DataGridViewColumnHeadersVisibleDescr")> _
    Public Property ColumnHeadersVisible() As Boolean
      Get
        Return Me.DataGridView1.ColumnHeadersVisible
      End Get
      Set(ByVal value As Boolean)
        Me.DataGridView1.ColumnHeadersVisible = value
      End Set
    End Property
    Public ReadOnly Property Columns() As System.Windows.Forms.DataGridViewColumnCollection
      Get
        ' The grid's own collection: columns added or removed here change DataGridView1 directly.
        Return Me.DataGridView1.Columns
      End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property CurrentCell() As System.Windows.Forms.DataGridViewCell
      Get
        ' The same cell CursorRowIndex reads and moves.
        Return Me.DataGridView1.CurrentCell
      End Get
      Set(ByVal value As System.Windows.Forms.DataGridViewCell)
        Me.DataGridView1.CurrentCell = value
      End Set
    End Property
    <Browsable(False)> _
    Public ReadOnly Property CurrentCellAddress() As System.Drawing.Point
      Get
        ' X is the column and Y the row, both -1 with no current cell; CursorColIndex and
        ' CursorRowIndex read this.
        Return Me.DataGridView1.CurrentCellAddress
      End Get
    End Property
    <Browsable(False)> _
    Public ReadOnly Property CurrentRow() As System.Windows.Forms.DataGridViewRow
      Get
        ' Nothing when there is no current cell.
        Return Me.DataGridView1.CurrentRow
      End Get
    End Property
    <Category("CatData")> _
    <DefaultValue("")> _
    <Description("DataGridViewDataMemberDescr")> _
    <Editor("System.Windows.Forms.Design.DataMemberListEditor, System.Design, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a", GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property DataMember() As String
      Get
        ' Picks which list inside DataSource the grid shows. With a DataView as DataSource, it
        ' stays empty.
        Return Me.DataGridView1.DataMember
      End Get
      Set(ByVal value As String)
        Me.DataGridView1.DataMember = value
      End Set
    End Property
    <Category("CatData")> _
    <DefaultValue(CType(Nothing, String))> _
    <Description("DataGridViewDataSourceDescr")> _
    <AttributeProvider(GetType(System.ComponentModel.IListSource))> _
    <RefreshProperties(RefreshProperties.Repaint)> _
    Public Property DataSource() As Object
      Get
        ' FindRows, FindNextRow and the typed-key match cast this to DataView, so those features
        ' work only when a DataView is assigned here.
        Return Me.DataGridView1.DataSource
      End Get
      Set(ByVal value As Object)
        Me.DataGridView1.DataSource = value
      End Set
    End Property
    <AmbientValue(CType(Nothing, String))> _
    <Category("CatAppearance")> _
    <Description("DataGridView_DefaultCellStyleDescr")> _
    Public Property DefaultCellStyle() As System.Windows.Forms.DataGridViewCellStyle
      Get
        ' The mouse-wheel handler writes this style's Font, so a font set here is replaced on the
        ' next wheel step.
        Return Me.DataGridView1.DefaultCellStyle
      End Get
      Set(ByVal value As System.Windows.Forms.DataGridViewCellStyle)
        Me.DataGridView1.DefaultCellStyle = value
      End Set
    End Property
    <Category("CatAppearance")> _
    <DefaultValue(True)> _
    <Description("DataGridView_EnableHeadersVisualStylesDescr")> _
    Public Property EnableHeadersVisualStyles() As Boolean
      Get
        ' With this on, headers use the system visual style, which can override the header colors
        ' from ColumnHeadersDefaultCellStyle.
        Return Me.DataGridView1.EnableHeadersVisualStyles
      End Get
      Set(ByVal value As Boolean)
        Me.DataGridView1.EnableHeadersVisualStyles = value
      End Set
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property FirstDisplayedCell() As System.Windows.Forms.DataGridViewCell
      Get
        ' Setting it scrolls so the given cell is the first shown.
        Return Me.DataGridView1.FirstDisplayedCell
      End Get
      Set(ByVal value As System.Windows.Forms.DataGridViewCell)
        Me.DataGridView1.FirstDisplayedCell = value
      End Set
    End Property
    <EditorBrowsable(EditorBrowsableState.Advanced)> _
    <Browsable(False)> _
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property FirstDisplayedScrollingColumnHiddenWidth() As Integer
      Get
        ' Pixels of the first shown column hidden off the left edge.
        Return Me.DataGridView1.FirstDisplayedScrollingColumnHiddenWidth
      End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property FirstDisplayedScrollingColumnIndex() As Integer
      Get
        Return Me.DataGridView1.FirstDisplayedScrollingColumnIndex
      End Get
      Set(ByVal value As Integer)
        ' Scrolls horizontally to the column at this index.
        Me.DataGridView1.FirstDisplayedScrollingColumnIndex = value
      End Set
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property FirstDisplayedScrollingRowIndex() As Integer
      Get
        Return Me.DataGridView1.FirstDisplayedScrollingRowIndex
      End Get
      Set(ByVal value As Integer)
        ' SelectAndDisplayRow sets the inner grid's copy of this to bring its row to the top.
        Me.DataGridView1.FirstDisplayedScrollingRowIndex = value
      End Set
    End Property
    <Category("CatAppearance")> _
    <Description("DataGridViewGridColorDescr")> _
    Public Property GridColor() As System.Drawing.Color
      Get
        Return Me.DataGridView1.GridColor
      End Get
      Set(ByVal value As System.Drawing.Color)
        Me.DataGridView1.GridColor = value
      End Set
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property HorizontalScrollingOffset() As Integer
      Get
        ' Horizontal scroll position in pixels.
        Return Me.DataGridView1.HorizontalScrollingOffset
      End Get
      Set(ByVal value As Integer)
        Me.DataGridView1.HorizontalScrollingOffset = value
      End Set
    End Property
    <Browsable(False)> _
    Public ReadOnly Property IsCurrentCellDirty() As Boolean
      Get
        ' True while the cell being edited holds a value not yet committed.
        Return Me.DataGridView1.IsCurrentCellDirty
      End Get
    End Property
    <Browsable(False)> _
    Public ReadOnly Property IsCurrentCellInEditMode() As Boolean
      Get
        ' Lets callers check before calling BeginEdit or EndEdit.
        Return Me.DataGridView1.IsCurrentCellInEditMode
      End Get
    End Property
    <Browsable(False)> _
    Public ReadOnly Property IsCurrentRowDirty() As Boolean
      Get
        ' Reports the current row as changed but not yet committed.
        Return Me.DataGridView1.IsCurrentRowDirty
      End Get
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Default Public Property Item(ByVal columnIndex As Integer, ByVal rowIndex As Integer) As System.Windows.Forms.DataGridViewCell
      Get
        ' Column first, then row, as the inner grid indexes cells. For example, Item(2, 5) is the
        ' third column of the sixth row.
        Return Me.DataGridView1.Item(columnIndex, rowIndex)
      End Get
      Set(ByVal value As System.Windows.Forms.DataGridViewCell)
        Me.DataGridView1.Item(columnIndex, rowIndex) = value
      End Set
    End Property
    <Category("CatBehavior")> _
    <DefaultValue(True)> _
    <Description("DataGridView_MultiSelectDescr")> _
    Public Property MultiSelect() As Boolean
      Get
        ' TextGridMode sets this to False, and setting it here afterwards changes the grid without
        ' updating TextGridMode.
        Return Me.DataGridView1.MultiSelect
      End Get
      Set(ByVal value As Boolean)
        Me.DataGridView1.MultiSelect = value
      End Set
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property NewRowIndex() As Integer
      Get
        ' -1 when the grid shows no new-row line, that is when AllowUserToAddRows is off or the
        ' source does not allow adding.
        Return Me.DataGridView1.NewRowIndex
      End Get
    End Property
    <Browsable(True)> _
    <Category("CatBehavior")> _
    <DefaultValue(False)> _
    <Description("DataGridView_ReadOnlyDescr")> _
    Public Property [ReadOnly]() As Boolean
      Get
        Return Me.DataGridView1.ReadOnly
      End Get
      Set(ByVal value As Boolean)
        ' TextGridMode also sets this to True; turning it off here makes the grid editable while
        ' TextGridMode still reports SelectableRows.
        Me.DataGridView1.ReadOnly = value
      End Set
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <DefaultValue(0)> _
    <EditorBrowsable(EditorBrowsableState.Advanced)> _
    Public Overloads Property RowCount() As Integer
      Get
        ' Like ColumnCount, hidden from the designer and refused by the inner grid while it has a
        ' DataSource.
        Return Me.DataGridView1.RowCount
      End Get
      Set(ByVal value As Integer)
        Me.DataGridView1.RowCount = value
      End Set
    End Property
    <Browsable(True)> _
    <Category("CatAppearance")> _
    <DefaultValue(System.Windows.Forms.DataGridViewHeaderBorderStyle.Raised)> _
    <Description("DataGridView_RowHeadersBorderStyleDescr")> _
    Public Property RowHeadersBorderStyle() As System.Windows.Forms.DataGridViewHeaderBorderStyle
      Get
        ' The row-header border style is separate from ColumnHeadersBorderStyle.
        Return Me.DataGridView1.RowHeadersBorderStyle
      End Get
      Set(ByVal value As System.Windows.Forms.DataGridViewHeaderBorderStyle)
        Me.DataGridView1.RowHeadersBorderStyle = value
      End Set
    End Property
    <AmbientValue(CType(Nothing, String))> _
    <Category("CatAppearance")> _
    <Description("DataGridView_RowHeadersDefaultCellStyleDescr")> _
    Public Property RowHeadersDefaultCellStyle() As System.Windows.Forms.DataGridViewCellStyle
      Get
        ' Styles the header cells at the left of each row.
        Return Me.DataGridView1.RowHeadersDefaultCellStyle
      End Get
      Set(ByVal value As System.Windows.Forms.DataGridViewCellStyle)
        Me.DataGridView1.RowHeadersDefaultCellStyle = value
      End Set
    End Property
    <Category("CatAppearance")> _
    <DefaultValue(True)> _
    <Description("DataGridViewRowHeadersVisibleDescr")> _
    Public Property RowHeadersVisible() As Boolean
      Get
        ' Hiding row headers removes the column that RowHeaderMouseClick and
        ' RowHeaderMouseDoubleClick come from.
        Return Me.DataGridView1.RowHeadersVisible
      End Get
      Set(ByVal value As Boolean)
        Me.DataGridView1.RowHeadersVisible = value
      End Set
    End Property
    <Category("CatLayout")> _
    <Description("DataGridView_RowHeadersWidthDescr")> _
    <Localizable(True)> _
    Public Property RowHeadersWidth() As Integer
      Get
        Return Me.DataGridView1.RowHeadersWidth
      End Get
      Set(ByVal value As Integer)
        ' Like ColumnHeadersHeight, localizable and set by the grid itself while its size mode
        ' auto-sizes.
        Me.DataGridView1.RowHeadersWidth = value
      End Set
    End Property
    <Category("CatBehavior")> _
    <DefaultValue(System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.EnableResizing)> _
    <Description("DataGridView_RowHeadersWidthSizeModeDescr")> _
    <RefreshProperties(RefreshProperties.All)> _
    Public Property RowHeadersWidthSizeMode() As System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode
      Get
        ' RefreshProperties.All has the property grid read RowHeadersWidth again after a change.
        Return Me.DataGridView1.RowHeadersWidthSizeMode
      End Get
      Set(ByVal value As System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode)
        Me.DataGridView1.RowHeadersWidthSizeMode = value
      End Set
    End Property
    <Browsable(False)> _
    Public ReadOnly Property Rows() As System.Windows.Forms.DataGridViewRowCollection
      Get
        ' The index space here is the one SelectAndDisplayRow, SelectedRow and CursorRowIndex use.
        Return Me.DataGridView1.Rows
      End Get
    End Property
    <Category("CatAppearance")> _
    <Description("DataGridView_RowsDefaultCellStyleDescr")> _
    Public Property RowsDefaultCellStyle() As System.Windows.Forms.DataGridViewCellStyle
      Get
        ' Styles every row before AlternatingRowsDefaultCellStyle is layered on alternate rows.
        Return Me.DataGridView1.RowsDefaultCellStyle
      End Get
      Set(ByVal value As System.Windows.Forms.DataGridViewCellStyle)
        Me.DataGridView1.RowsDefaultCellStyle = value
      End Set
    End Property
    <Browsable(True)> _
    <Category("CatAppearance")> _
    <Description("DataGridView_RowTemplateDescr")> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public Property RowTemplate() As System.Windows.Forms.DataGridViewRow
      Get
        ' Content serialization has the designer write the template's own settings rather than a
        ' new row object.
        Return Me.DataGridView1.RowTemplate
      End Get
      Set(ByVal value As System.Windows.Forms.DataGridViewRow)
        Me.DataGridView1.RowTemplate = value
      End Set
    End Property
    <Category("CatLayout")> _
    <DefaultValue(System.Windows.Forms.ScrollBars.Both)> _
    <Description("DataGridView_ScrollBarsDescr")> _
    <Localizable(True)> _
    Public Property ScrollBars() As System.Windows.Forms.ScrollBars
      Get
        ' DataGridView1_KeyPress sets the inner grid to vertical scrolling only on each key press,
        ' so a value set here lasts only until the next key.
        Return Me.DataGridView1.ScrollBars
      End Get
      Set(ByVal value As System.Windows.Forms.ScrollBars)
        Me.DataGridView1.ScrollBars = value
      End Set
    End Property
    <Browsable(False)> _
    Public ReadOnly Property SelectedCells() As System.Windows.Forms.DataGridViewSelectedCellCollection
      Get
        ' The three selection collections are the grid's own live views, read at the time of the
        ' call.
        Return Me.DataGridView1.SelectedCells
      End Get
    End Property
    <Browsable(False)> _
    Public ReadOnly Property SelectedColumns() As System.Windows.Forms.DataGridViewSelectedColumnCollection
      Get
        Return Me.DataGridView1.SelectedColumns
      End Get
    End Property
    <Browsable(False)> _
    Public ReadOnly Property SelectedRows() As System.Windows.Forms.DataGridViewSelectedRowCollection
      Get
        ' SelectedRow reads the same collection and returns the last index it gives.
        Return Me.DataGridView1.SelectedRows
      End Get
    End Property
    <Browsable(True)> _
    <Category("CatBehavior")> _
    <DefaultValue(System.Windows.Forms.DataGridViewSelectionMode.RowHeaderSelect)> _
    <Description("DataGridView_SelectionModeDescr")> _
    Public Property SelectionMode() As System.Windows.Forms.DataGridViewSelectionMode
      Get
        ' TextGridMode sets FullRowSelect. Other modes can leave SelectedRows empty even with a
        ' cell selected, so SelectedRow reports -1.
        Return Me.DataGridView1.SelectionMode
      End Get
      Set(ByVal value As System.Windows.Forms.DataGridViewSelectionMode)
        Me.DataGridView1.SelectionMode = value
      End Set
    End Property
    <Category("CatAppearance")> _
    <DefaultValue(True)> _
    <Description("DataGridView_ShowCellErrorsDescr")> _
    Public Property ShowCellErrors() As Boolean
      Get
        ' Shows error glyphs in cells whose ErrorText is set.
        Return Me.DataGridView1.ShowCellErrors
      End Get
      Set(ByVal value As Boolean)
        Me.DataGridView1.ShowCellErrors = value
      End Set
    End Property
    <Category("CatAppearance")> _
    <DefaultValue(True)> _
    <Description("DataGridView_ShowCellToolTipsDescr")> _
    Public Property ShowCellToolTips() As Boolean
      Get
        Return Me.DataGridView1.ShowCellToolTips
      End Get
      Set(ByVal value As Boolean)
        Me.DataGridView1.ShowCellToolTips = value
      End Set
    End Property
    <Category("CatAppearance")> _
    <DefaultValue(True)> _
    <Description("DataGridView_ShowEditingIconDescr")> _
    Public Property ShowEditingIcon() As Boolean
      Get
        ' The pencil glyph in the row header while a row is edited appears only with row headers
        ' visible.
        Return Me.DataGridView1.ShowEditingIcon
      End Get
      Set(ByVal value As Boolean)
        Me.DataGridView1.ShowEditingIcon = value
      End Set
    End Property
    <Category("CatAppearance")> _
    <DefaultValue(True)> _
    <Description("DataGridView_ShowRowErrorsDescr")> _
    Public Property ShowRowErrors() As Boolean
      Get
        ' Row error glyphs appear in the row header, so they need RowHeadersVisible.
        Return Me.DataGridView1.ShowRowErrors
      End Get
      Set(ByVal value As Boolean)
        Me.DataGridView1.ShowRowErrors = value
      End Set
    End Property
    <Browsable(False)> _
    Public ReadOnly Property SortedColumn() As System.Windows.Forms.DataGridViewColumn
      Get
        ' Nothing when the grid has not been sorted by a column.
        Return Me.DataGridView1.SortedColumn
      End Get
    End Property
    <Browsable(False)> _
    Public ReadOnly Property SortOrder() As System.Windows.Forms.SortOrder
      Get
        ' None when unsorted.
        Return Me.DataGridView1.SortOrder
      End Get
    End Property
    <Category("CatBehavior")> _
    <DefaultValue(False)> _
    <Description("DataGridView_StandardTabDescr")> _
    <EditorBrowsable(EditorBrowsableState.Advanced)> _
    Public Property StandardTab() As Boolean
      Get
        Return Me.DataGridView1.StandardTab
      End Get
      Set(ByVal value As Boolean)
        ' With this on, Tab moves focus out of the grid instead of to the next cell.
        Me.DataGridView1.StandardTab = value
      End Set
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property TopLeftHeaderCell() As System.Windows.Forms.DataGridViewHeaderCell
      Get
        ' The header cell where the column header row meets the row header column.
        Return Me.DataGridView1.TopLeftHeaderCell
      End Get
      Set(ByVal value As System.Windows.Forms.DataGridViewHeaderCell)
        Me.DataGridView1.TopLeftHeaderCell = value
      End Set
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property VerticalScrollingOffset() As Integer
      Get
        ' Vertical scroll position in pixels, read only.
        Return Me.DataGridView1.VerticalScrollingOffset
      End Get
    End Property
    <Category("CatBehavior")> _
    <DefaultValue(False)> _
    <EditorBrowsable(EditorBrowsableState.Advanced)> _
    <Description("DataGridViewVirtualModeDescr")> _
    Public Property VirtualMode() As Boolean
      Get
        ' In virtual mode the grid asks for values through CellValueNeeded and hands edits back
        ' through CellValuePushed, both proxied below.
        Return Me.DataGridView1.VirtualMode
      End Get
      Set(ByVal value As Boolean)
        Me.DataGridView1.VirtualMode = value
      End Set
    End Property

#Region "EventProxy"

    ''' <summary>
    ''' Each handler here passes one inner grid event straight out under the same name. Both sender
    ''' and e stay the grid's, so anything a subscriber sets on e reaches the grid when the handler
    ''' returns.
    ''' </summary>
    Private Sub DataGridView1_AllowUserToAddRowsChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.AllowUserToAddRowsChanged
      RaiseEvent AllowUserToAddRowsChanged(sender, e)
    End Sub

    Private Sub DataGridView1_AllowUserToDeleteRowsChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.AllowUserToDeleteRowsChanged
      RaiseEvent AllowUserToDeleteRowsChanged(sender, e)
    End Sub

    Private Sub DataGridView1_AllowUserToOrderColumnsChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.AllowUserToOrderColumnsChanged
      RaiseEvent AllowUserToOrderColumnsChanged(sender, e)
    End Sub

    Private Sub DataGridView1_AllowUserToResizeColumnsChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.AllowUserToResizeColumnsChanged
      RaiseEvent AllowUserToResizeColumnsChanged(sender, e)
    End Sub

    Private Sub DataGridView1_AllowUserToResizeRowsChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.AllowUserToResizeRowsChanged
      RaiseEvent AllowUserToResizeRowsChanged(sender, e)
    End Sub

    Private Sub DataGridView1_AlternatingRowsDefaultCellStyleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.AlternatingRowsDefaultCellStyleChanged
      RaiseEvent AlternatingRowsDefaultCellStyleChanged(sender, e)
    End Sub

    Private Sub DataGridView1_AutoGenerateColumnsChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.AutoGenerateColumnsChanged
      RaiseEvent AutoGenerateColumnsChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Raised for a single column's AutoSizeMode change; the columns-wide mode change comes through
    ''' AutoSizeColumnsModeChanged.
    ''' </summary>
    Private Sub DataGridView1_AutoSizeColumnModeChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewAutoSizeColumnModeEventArgs) Handles DataGridView1.AutoSizeColumnModeChanged
      RaiseEvent AutoSizeColumnModeChanged(sender, e)
    End Sub

    Private Sub DataGridView1_AutoSizeColumnsModeChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewAutoSizeColumnsModeEventArgs) Handles DataGridView1.AutoSizeColumnsModeChanged
      RaiseEvent AutoSizeColumnsModeChanged(sender, e)
    End Sub

    Private Sub DataGridView1_AutoSizeRowsModeChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewAutoSizeModeEventArgs) Handles DataGridView1.AutoSizeRowsModeChanged
      RaiseEvent AutoSizeRowsModeChanged(sender, e)
    End Sub

    Private Sub DataGridView1_BackgroundColorChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.BackgroundColorChanged
      RaiseEvent BackgroundColorChanged(sender, e)
    End Sub

    Private Sub DataGridView1_BorderStyleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.BorderStyleChanged
      RaiseEvent BorderStyleChanged(sender, e)
    End Sub

    ''' <summary>
    ''' The subscriber's answer in e.Response goes back to the grid, which uses it in virtual mode
    ''' when a row edit is cancelled.
    ''' </summary>
    Private Sub DataGridView1_CancelRowEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.QuestionEventArgs) Handles DataGridView1.CancelRowEdit
      RaiseEvent CancelRowEdit(sender, e)
    End Sub

    ''' <summary>
    ''' Setting e.Cancel in a subscriber stops the cell from entering edit mode.
    ''' </summary>
    Private Sub DataGridView1_CellBeginEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit
      RaiseEvent CellBeginEdit(sender, e)
    End Sub

    Private Sub DataGridView1_CellBorderStyleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.CellBorderStyleChanged
      RaiseEvent CellBorderStyleChanged(sender, e)
    End Sub

    Private Sub DataGridView1_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
      RaiseEvent CellClick(sender, e)
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
      RaiseEvent CellContentClick(sender, e)
    End Sub

    Private Sub DataGridView1_CellContentDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentDoubleClick
      RaiseEvent CellContentDoubleClick(sender, e)
    End Sub

    Private Sub DataGridView1_CellContextMenuStripChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContextMenuStripChanged
      RaiseEvent CellContextMenuStripChanged(sender, e)
    End Sub

    Private Sub DataGridView1_CellContextMenuStripNeeded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellContextMenuStripNeededEventArgs) Handles DataGridView1.CellContextMenuStripNeeded
      RaiseEvent CellContextMenuStripNeeded(sender, e)
    End Sub

    Private Sub DataGridView1_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
      RaiseEvent CellDoubleClick(sender, e)
    End Sub

    Private Sub DataGridView1_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
      RaiseEvent CellEndEdit(sender, e)
    End Sub

    Private Sub DataGridView1_CellEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEnter
      RaiseEvent CellEnter(sender, e)
    End Sub

    Private Sub DataGridView1_CellErrorTextChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellErrorTextChanged
      RaiseEvent CellErrorTextChanged(sender, e)
    End Sub

    Private Sub DataGridView1_CellErrorTextNeeded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellErrorTextNeededEventArgs) Handles DataGridView1.CellErrorTextNeeded
      RaiseEvent CellErrorTextNeeded(sender, e)
    End Sub

    ''' <summary>
    ''' A subscriber can replace e.Value and set e.FormattingApplied, and the grid then shows that
    ''' value.
    ''' </summary>
    Private Sub DataGridView1_CellFormatting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles DataGridView1.CellFormatting
      RaiseEvent CellFormatting(sender, e)
    End Sub

    Private Sub DataGridView1_CellLeave(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellLeave
      RaiseEvent CellLeave(sender, e)
    End Sub

    Private Sub DataGridView1_CellMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseClick
      RaiseEvent CellMouseClick(sender, e)
    End Sub

    Private Sub DataGridView1_CellMouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseDoubleClick
      RaiseEvent CellMouseDoubleClick(sender, e)
    End Sub

    Private Sub DataGridView1_CellMouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseDown
      RaiseEvent CellMouseDown(sender, e)
    End Sub

    Private Sub DataGridView1_CellMouseEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellMouseEnter
      RaiseEvent CellMouseEnter(sender, e)
    End Sub

    Private Sub DataGridView1_CellMouseLeave(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellMouseLeave
      RaiseEvent CellMouseLeave(sender, e)
    End Sub

    Private Sub DataGridView1_CellMouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseMove
      RaiseEvent CellMouseMove(sender, e)
    End Sub

    Private Sub DataGridView1_CellMouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseUp
      RaiseEvent CellMouseUp(sender, e)
    End Sub

    Private Sub DataGridView1_CellPainting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DataGridView1.CellPainting
      RaiseEvent CellPainting(sender, e)
    End Sub

    ''' <summary>
    ''' A subscriber can turn the typed text into the cell's value by setting e.Value and
    ''' e.ParsingApplied.
    ''' </summary>
    Private Sub DataGridView1_CellParsing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellParsingEventArgs) Handles DataGridView1.CellParsing
      RaiseEvent CellParsing(sender, e)
    End Sub

    Private Sub DataGridView1_CellStateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellStateChangedEventArgs) Handles DataGridView1.CellStateChanged
      RaiseEvent CellStateChanged(sender, e)
    End Sub

    Private Sub DataGridView1_CellStyleChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellStyleChanged
      RaiseEvent CellStyleChanged(sender, e)
    End Sub

    Private Sub DataGridView1_CellStyleContentChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellStyleContentChangedEventArgs) Handles DataGridView1.CellStyleContentChanged
      RaiseEvent CellStyleContentChanged(sender, e)
    End Sub

    Private Sub DataGridView1_CellToolTipTextChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellToolTipTextChanged
      RaiseEvent CellToolTipTextChanged(sender, e)
    End Sub

    Private Sub DataGridView1_CellToolTipTextNeeded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellToolTipTextNeededEventArgs) Handles DataGridView1.CellToolTipTextNeeded
      RaiseEvent CellToolTipTextNeeded(sender, e)
    End Sub

    Private Sub DataGridView1_CellValidated(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellValidated
      RaiseEvent CellValidated(sender, e)
    End Sub

    ''' <summary>
    ''' Setting e.Cancel keeps the user in the cell; this runs before CellValidated.
    ''' </summary>
    Private Sub DataGridView1_CellValidating(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGridView1.CellValidating
      RaiseEvent CellValidating(sender, e)
    End Sub

    Private Sub DataGridView1_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged
      RaiseEvent CellValueChanged(sender, e)
    End Sub

    ''' <summary>
    ''' In virtual mode the grid shows whatever a subscriber puts in e.Value; with no subscriber the
    ''' cell stays empty.
    ''' </summary>
    Private Sub DataGridView1_CellValueNeeded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles DataGridView1.CellValueNeeded
      RaiseEvent CellValueNeeded(sender, e)
    End Sub

    ''' <summary>
    ''' Hands the edited value to the subscriber in virtual mode.
    ''' </summary>
    Private Sub DataGridView1_CellValuePushed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles DataGridView1.CellValuePushed
      RaiseEvent CellValuePushed(sender, e)
    End Sub

    Private Sub DataGridView1_ColumnAdded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles DataGridView1.ColumnAdded
      RaiseEvent ColumnAdded(sender, e)
    End Sub

    Private Sub DataGridView1_ColumnContextMenuStripChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles DataGridView1.ColumnContextMenuStripChanged
      RaiseEvent ColumnContextMenuStripChanged(sender, e)
    End Sub

    Private Sub DataGridView1_ColumnDataPropertyNameChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles DataGridView1.ColumnDataPropertyNameChanged
      RaiseEvent ColumnDataPropertyNameChanged(sender, e)
    End Sub

    Private Sub DataGridView1_ColumnDefaultCellStyleChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles DataGridView1.ColumnDefaultCellStyleChanged
      RaiseEvent ColumnDefaultCellStyleChanged(sender, e)
    End Sub

    Private Sub DataGridView1_ColumnDisplayIndexChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles DataGridView1.ColumnDisplayIndexChanged
      RaiseEvent ColumnDisplayIndexChanged(sender, e)
    End Sub

    Private Sub DataGridView1_ColumnDividerDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewColumnDividerDoubleClickEventArgs) Handles DataGridView1.ColumnDividerDoubleClick
      RaiseEvent ColumnDividerDoubleClick(sender, e)
    End Sub

    Private Sub DataGridView1_ColumnDividerWidthChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles DataGridView1.ColumnDividerWidthChanged
      RaiseEvent ColumnDividerWidthChanged(sender, e)
    End Sub

    Private Sub DataGridView1_ColumnHeaderCellChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles DataGridView1.ColumnHeaderCellChanged
      RaiseEvent ColumnHeaderCellChanged(sender, e)
    End Sub

    Private Sub DataGridView1_ColumnHeaderMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.ColumnHeaderMouseClick
      RaiseEvent ColumnHeaderMouseClick(sender, e)
    End Sub

    Private Sub DataGridView1_ColumnHeaderMouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.ColumnHeaderMouseDoubleClick
      RaiseEvent ColumnHeaderMouseDoubleClick(sender, e)
    End Sub

    Private Sub DataGridView1_ColumnHeadersBorderStyleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.ColumnHeadersBorderStyleChanged
      RaiseEvent ColumnHeadersBorderStyleChanged(sender, e)
    End Sub

    Private Sub DataGridView1_ColumnHeadersDefaultCellStyleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.ColumnHeadersDefaultCellStyleChanged
      RaiseEvent ColumnHeadersDefaultCellStyleChanged(sender, e)
    End Sub

    Private Sub DataGridView1_ColumnHeadersHeightChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.ColumnHeadersHeightChanged
      RaiseEvent ColumnHeadersHeightChanged(sender, e)
    End Sub

    Private Sub DataGridView1_ColumnHeadersHeightSizeModeChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewAutoSizeModeEventArgs) Handles DataGridView1.ColumnHeadersHeightSizeModeChanged
      RaiseEvent ColumnHeadersHeightSizeModeChanged(sender, e)
    End Sub

    Private Sub DataGridView1_ColumnMinimumWidthChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles DataGridView1.ColumnMinimumWidthChanged
      RaiseEvent ColumnMinimumWidthChanged(sender, e)
    End Sub

    Private Sub DataGridView1_ColumnNameChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles DataGridView1.ColumnNameChanged
      RaiseEvent ColumnNameChanged(sender, e)
    End Sub

    Private Sub DataGridView1_ColumnRemoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles DataGridView1.ColumnRemoved
      RaiseEvent ColumnRemoved(sender, e)
    End Sub

    Private Sub DataGridView1_ColumnSortModeChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles DataGridView1.ColumnSortModeChanged
      RaiseEvent ColumnSortModeChanged(sender, e)
    End Sub

    Private Sub DataGridView1_ColumnStateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewColumnStateChangedEventArgs) Handles DataGridView1.ColumnStateChanged
      RaiseEvent ColumnStateChanged(sender, e)
    End Sub

    Private Sub DataGridView1_ColumnToolTipTextChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles DataGridView1.ColumnToolTipTextChanged
      RaiseEvent ColumnToolTipTextChanged(sender, e)
    End Sub

    Private Sub DataGridView1_ColumnWidthChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles DataGridView1.ColumnWidthChanged
      RaiseEvent ColumnWidthChanged(sender, e)
    End Sub

    Private Sub DataGridView1_CurrentCellChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.CurrentCellChanged
      RaiseEvent CurrentCellChanged(sender, e)
    End Sub

    Private Sub DataGridView1_CurrentCellDirtyStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.CurrentCellDirtyStateChanged
      RaiseEvent CurrentCellDirtyStateChanged(sender, e)
    End Sub

    Private Sub DataGridView1_DataBindingComplete(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles DataGridView1.DataBindingComplete
      RaiseEvent DataBindingComplete(sender, e)
    End Sub

    ''' <summary>
    ''' This handler is always attached, so the inner grid treats DataError as handled and does not
    ''' show its own error dialog. Subscribers to the K1DataGrid event decide what happens, for
    ''' example through e.ThrowException.
    ''' </summary>
    Private Sub DataGridView1_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError
      RaiseEvent DataError(sender, e)
    End Sub

    Private Sub DataGridView1_DataMemberChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.DataMemberChanged
      RaiseEvent DataMemberChanged(sender, e)
    End Sub

    Private Sub DataGridView1_DataSourceChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.DataSourceChanged
      RaiseEvent DataSourceChanged(sender, e)
    End Sub

    Private Sub DataGridView1_DefaultCellStyleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.DefaultCellStyleChanged
      RaiseEvent DefaultCellStyleChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Values a subscriber writes into e.Row become the new row's starting values.
    ''' </summary>
    Private Sub DataGridView1_DefaultValuesNeeded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles DataGridView1.DefaultValuesNeeded
      RaiseEvent DefaultValuesNeeded(sender, e)
    End Sub

    ''' <summary>
    ''' e.Control is the editing control the grid is about to show; subscribers can attach handlers
    ''' to it here.
    ''' </summary>
    Private Sub DataGridView1_EditingControlShowing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView1.EditingControlShowing
      RaiseEvent EditingControlShowing(sender, e)
    End Sub

    Private Sub DataGridView1_EditModeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.EditModeChanged
      RaiseEvent EditModeChanged(sender, e)
    End Sub

    Private Sub DataGridView1_GridColorChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.GridColorChanged
      RaiseEvent GridColorChanged(sender, e)
    End Sub

    Private Sub DataGridView1_MultiSelectChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.MultiSelectChanged
      RaiseEvent MultiSelectChanged(sender, e)
    End Sub

    Private Sub DataGridView1_NewRowNeeded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles DataGridView1.NewRowNeeded
      RaiseEvent NewRowNeeded(sender, e)
    End Sub

    Private Sub DataGridView1_ReadOnlyChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.ReadOnlyChanged
      RaiseEvent ReadOnlyChanged(sender, e)
    End Sub

    Private Sub DataGridView1_RowContextMenuStripChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles DataGridView1.RowContextMenuStripChanged
      RaiseEvent RowContextMenuStripChanged(sender, e)
    End Sub

    ''' <summary>
    ''' A menu a subscriber sets in e.ContextMenuStrip is what the grid shows for the row.
    ''' </summary>
    Private Sub DataGridView1_RowContextMenuStripNeeded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowContextMenuStripNeededEventArgs) Handles DataGridView1.RowContextMenuStripNeeded
      RaiseEvent RowContextMenuStripNeeded(sender, e)
    End Sub

    Private Sub DataGridView1_RowDefaultCellStyleChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles DataGridView1.RowDefaultCellStyleChanged
      RaiseEvent RowDefaultCellStyleChanged(sender, e)
    End Sub

    ''' <summary>
    ''' The subscriber's e.Response tells the grid in virtual mode whether the current row holds
    ''' uncommitted changes.
    ''' </summary>
    Private Sub DataGridView1_RowDirtyStateNeeded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.QuestionEventArgs) Handles DataGridView1.RowDirtyStateNeeded
      RaiseEvent RowDirtyStateNeeded(sender, e)
    End Sub

    Private Sub DataGridView1_RowDividerDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowDividerDoubleClickEventArgs) Handles DataGridView1.RowDividerDoubleClick
      RaiseEvent RowDividerDoubleClick(sender, e)
    End Sub

    Private Sub DataGridView1_RowDividerHeightChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles DataGridView1.RowDividerHeightChanged
      RaiseEvent RowDividerHeightChanged(sender, e)
    End Sub

    Private Sub DataGridView1_RowEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.RowEnter
      RaiseEvent RowEnter(sender, e)
    End Sub

    Private Sub DataGridView1_RowErrorTextChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles DataGridView1.RowErrorTextChanged
      RaiseEvent RowErrorTextChanged(sender, e)
    End Sub

    Private Sub DataGridView1_RowErrorTextNeeded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowErrorTextNeededEventArgs) Handles DataGridView1.RowErrorTextNeeded
      RaiseEvent RowErrorTextNeeded(sender, e)
    End Sub

    Private Sub DataGridView1_RowHeaderCellChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles DataGridView1.RowHeaderCellChanged
      RaiseEvent RowHeaderCellChanged(sender, e)
    End Sub

    Private Sub DataGridView1_RowHeaderMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.RowHeaderMouseClick
      RaiseEvent RowHeaderMouseClick(sender, e)
    End Sub

    Private Sub DataGridView1_RowHeaderMouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.RowHeaderMouseDoubleClick
      RaiseEvent RowHeaderMouseDoubleClick(sender, e)
    End Sub

    Private Sub DataGridView1_RowHeadersBorderStyleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.RowHeadersBorderStyleChanged
      RaiseEvent RowHeadersBorderStyleChanged(sender, e)
    End Sub

    Private Sub DataGridView1_RowHeadersDefaultCellStyleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.RowHeadersDefaultCellStyleChanged
      RaiseEvent RowHeadersDefaultCellStyleChanged(sender, e)
    End Sub

    Private Sub DataGridView1_RowHeadersWidthChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.RowHeadersWidthChanged
      RaiseEvent RowHeadersWidthChanged(sender, e)
    End Sub

    Private Sub DataGridView1_RowHeadersWidthSizeModeChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewAutoSizeModeEventArgs) Handles DataGridView1.RowHeadersWidthSizeModeChanged
      RaiseEvent RowHeadersWidthSizeModeChanged(sender, e)
    End Sub

    Private Sub DataGridView1_RowHeightChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles DataGridView1.RowHeightChanged
      RaiseEvent RowHeightChanged(sender, e)
    End Sub

    ''' <summary>
    ''' In virtual mode, the height and minimum height a subscriber sets on e are applied to the
    ''' row.
    ''' </summary>
    Private Sub DataGridView1_RowHeightInfoNeeded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowHeightInfoNeededEventArgs) Handles DataGridView1.RowHeightInfoNeeded
      RaiseEvent RowHeightInfoNeeded(sender, e)
    End Sub

    Private Sub DataGridView1_RowHeightInfoPushed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowHeightInfoPushedEventArgs) Handles DataGridView1.RowHeightInfoPushed
      RaiseEvent RowHeightInfoPushed(sender, e)
    End Sub

    Private Sub DataGridView1_RowLeave(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.RowLeave
      RaiseEvent RowLeave(sender, e)
    End Sub

    Private Sub DataGridView1_RowMinimumHeightChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles DataGridView1.RowMinimumHeightChanged
      RaiseEvent RowMinimumHeightChanged(sender, e)
    End Sub

    Private Sub DataGridView1_RowPostPaint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles DataGridView1.RowPostPaint
      RaiseEvent RowPostPaint(sender, e)
    End Sub

    ''' <summary>
    ''' A subscriber can change e.PaintParts to take over parts of the row painting.
    ''' </summary>
    Private Sub DataGridView1_RowPrePaint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowPrePaintEventArgs) Handles DataGridView1.RowPrePaint
      RaiseEvent RowPrePaint(sender, e)
    End Sub

    Private Sub DataGridView1_RowsAdded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles DataGridView1.RowsAdded
      RaiseEvent RowsAdded(sender, e)
    End Sub

    Private Sub DataGridView1_RowsDefaultCellStyleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.RowsDefaultCellStyleChanged
      RaiseEvent RowsDefaultCellStyleChanged(sender, e)
    End Sub

    Private Sub DataGridView1_RowsRemoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles DataGridView1.RowsRemoved
      RaiseEvent RowsRemoved(sender, e)
    End Sub

    Private Sub DataGridView1_RowStateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowStateChangedEventArgs) Handles DataGridView1.RowStateChanged
      RaiseEvent RowStateChanged(sender, e)
    End Sub

    Private Sub DataGridView1_RowUnshared(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles DataGridView1.RowUnshared
      RaiseEvent RowUnshared(sender, e)
    End Sub

    Private Sub DataGridView1_RowValidated(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.RowValidated
      RaiseEvent RowValidated(sender, e)
    End Sub

    ''' <summary>
    ''' Setting e.Cancel keeps the current row from being left.
    ''' </summary>
    Private Sub DataGridView1_RowValidating(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView1.RowValidating
      RaiseEvent RowValidating(sender, e)
    End Sub

    Private Sub DataGridView1_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.SelectionChanged
      RaiseEvent SelectionChanged(sender, e)
    End Sub

    ''' <summary>
    ''' A subscriber sets e.SortResult and e.Handled to supply its own order. Without that, the
    ''' grid's standard comparison is used.
    ''' </summary>
    Private Sub DataGridView1_SortCompare(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewSortCompareEventArgs) Handles DataGridView1.SortCompare
      RaiseEvent SortCompare(sender, e)
    End Sub

    Private Sub DataGridView1_Sorted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.Sorted
      RaiseEvent Sorted(sender, e)
    End Sub

    Private Sub DataGridView1_UserAddedRow(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles DataGridView1.UserAddedRow
      RaiseEvent UserAddedRow(sender, e)
    End Sub

    Private Sub DataGridView1_UserDeletedRow(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles DataGridView1.UserDeletedRow
      RaiseEvent UserDeletedRow(sender, e)
    End Sub

    ''' <summary>
    ''' Setting e.Cancel keeps the row the user is deleting.
    ''' </summary>
    Private Sub DataGridView1_UserDeletingRow(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles DataGridView1.UserDeletingRow
      RaiseEvent UserDeletingRow(sender, e)
    End Sub

#End Region

  End Class


End Namespace

Namespace WinForms

  ''' <summary>
  ''' How a K1DataGrid shows text rows (K1DataGrid.TextGridMode).
  ''' </summary>
  Public Enum DataGridTextGridMode
    ''' <summary>
    ''' The only mode. Setting TextGridMode to it applies the read-only, full-row, single-selection
    ''' settings of K1DataGrid.
    ''' </summary>
    SelectableRows
  End Enum

End Namespace
