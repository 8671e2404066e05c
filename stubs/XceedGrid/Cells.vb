' Stands in for the Xceed Grid library: the cells of the grid's rows, written from the program's
' calls. A cell holds its value, edits it through its editor and shows it through its viewer.
Imports System.ComponentModel
Imports Xceed.Grid.Editors
Imports Xceed.Grid.Viewers

Namespace Xceed.Grid

    ''' <summary>
    ''' Holds each grid cell's value for its row and column, with null text, editor, viewer and
    ''' ReadOnly falling back from the cell to its row or column and then the grid when the cell
    ''' sets none. Setting Value while the row is in edit first saves the earlier value once, so
    ''' RestoreValue can roll it back. It then raises ValueChanged, tells the row and the grid, and
    ''' repaints. EnterEdit shows the editor control only after the cell is writable, has an editor
    ''' and becomes current, EnteringEdit is not cancelled and the row enters edit. LeaveEdit reads
    ''' the control's value, lets LeavingEdit cancel or replace it, and writes Value only on commit.
    ''' Insertion cells show IdleValue while idle and empty, header cells show the column title and
    ''' report ReadOnly as True, and summary cells compute Count, Sum, Avg, Min or Max over the data
    ''' rows of their group or grid on each read.
    ''' </summary>
    Public MustInherit Class Cell
        Inherits GridElement

        Friend m_row As CellRow
        Friend m_column As Column
        Protected m_value As Object
        Private m_oldValue As Object
        Private m_hasOld As Boolean
        Private m_editor As CellEditorManager
        Private m_viewer As CellViewerManager
        Private m_nullText As String
        Friend m_editControl As Control

        Public Event ValueChanged As EventHandler
        Public Event EnteringEdit As EventHandler(Of EnteringEditEventArgs)
        Public Event LeavingEdit As EventHandler(Of LeavingEditEventArgs)

        Protected Friend Overrides ReadOnly Property ParentElement As GridElement
            Get
                Return m_row
            End Get
        End Property

        Protected Friend Overrides ReadOnly Property SecondaryElement As GridElement
            Get
                Return m_column
            End Get
        End Property

        Public Overrides ReadOnly Property GridControl As GridControl
            Get
                If m_row Is Nothing Then Return Nothing
                Return m_row.GridControl
            End Get
        End Property

        Public ReadOnly Property ParentRow As CellRow
            Get
                Return m_row
            End Get
        End Property

        Public ReadOnly Property ParentColumn As Column
            Get
                Return m_column
            End Get
        End Property

        Public Property CanBeCurrent As Boolean = True
        Public Property BackgroundImage As Image
        Public Property BackgroundImageAlignment As ContentAlignment = ContentAlignment.MiddleCenter

        ''' <summary>An error text; the grid marks a cell that has one.</summary>
        Public Property ErrorDescription As String = ""

        Public Sub ResetErrorDescription()
            ErrorDescription = ""
        End Sub

        Public ReadOnly Property IsCurrent As Boolean
            Get
                Dim g = GridControl
                Return g IsNot Nothing AndAlso g.CurrentCell Is Me
            End Get
        End Property

        Public ReadOnly Property FieldName As String
            Get
                If m_column Is Nothing Then Return ""
                Return m_column.FieldName
            End Get
        End Property

        Public ReadOnly Property Index As Integer
            Get
                If m_row Is Nothing Then Return -1
                Return m_row.Cells.IndexOf(Me)
            End Get
        End Property

        Public Overridable Property Value As Object
            Get
                Return m_value
            End Get
            Set(ByVal v As Object)
                If Object.Equals(m_value, v) Then Return
                If m_row IsNot Nothing AndAlso m_row.IsBeingEdited AndAlso Not m_hasOld Then
                    m_oldValue = m_value
                    m_hasOld = True
                End If
                m_value = v
                RaiseEvent ValueChanged(Me, EventArgs.Empty)
                If m_row IsNot Nothing Then m_row.RaiseCellValueChanged(Me)
                Dim g = GridControl
                If g IsNot Nothing Then g.OnCellValueChanged(Me)
                Invalidate()
            End Set
        End Property

        Friend Sub SetValueSilently(ByVal v As Object)
            m_value = v
        End Sub

        Friend Sub RestoreValue()
            If m_hasOld Then m_value = m_oldValue
            m_hasOld = False
        End Sub

        Friend Sub ForgetOldValue()
            m_hasOld = False
        End Sub

        Public Property NullText As String
            Get
                If m_nullText IsNot Nothing Then Return m_nullText
                If m_column IsNot Nothing Then Return m_column.NullText
                Return ""
            End Get
            Set(ByVal value As String)
                m_nullText = value
                Invalidate()
            End Set
        End Property

        Public Property CellEditorManager As CellEditorManager
            Get
                If m_editor IsNot Nothing Then Return m_editor
                If m_column IsNot Nothing Then Return m_column.CellEditorManager
                Return Nothing
            End Get
            Set(ByVal value As CellEditorManager)
                m_editor = value
            End Set
        End Property

        Public Sub ResetCellEditorManager()
            m_editor = Nothing
        End Sub

        Public Property CellViewerManager As CellViewerManager
            Get
                If m_viewer IsNot Nothing Then Return m_viewer
                If m_column IsNot Nothing Then Return m_column.CellViewerManager
                Return Nothing
            End Get
            Set(ByVal value As CellViewerManager)
                m_viewer = value
                Invalidate()
            End Set
        End Property

        Public Sub ResetCellViewerManager()
            CellViewerManager = Nothing
        End Sub

        Public Overrides Property [ReadOnly] As Boolean
            Get
                ' The nearest element that sets ReadOnly decides: the cell, its row, its column, the grid.
                If HasOwnReadOnly Then Return MyBase.ReadOnly
                If m_row IsNot Nothing AndAlso m_row.HasOwnReadOnly Then Return m_row.ReadOnly
                If m_column IsNot Nothing AndAlso m_column.HasOwnReadOnly Then Return m_column.ReadOnly
                Dim g = GridControl
                Return g IsNot Nothing AndAlso g.ReadOnly
            End Get
            Set(ByVal value As Boolean)
                MyBase.ReadOnly = value
            End Set
        End Property

        ''' <summary>The text the cell shows: its viewer's, else the column's format, else NullText.</summary>
        Public Overridable Function GetDisplayText() As String
            Dim v = Value
            Dim viewer = CellViewerManager
            If viewer IsNot Nothing Then Return viewer.GetText(v, Me)
            Return FormatValue(v)
        End Function

        Public ReadOnly Property DisplayText As String
            Get
                Return GetDisplayText()
            End Get
        End Property

        Friend Function FormatValue(ByVal v As Object) As String
            If v Is Nothing OrElse IsDBNull(v) Then Return NullText
            Dim fmt = CellFormat
            If fmt <> "" AndAlso TypeOf v Is IFormattable Then
                Try
                    Return CType(v, IFormattable).ToString(fmt, If(m_column.FormatProvider, Globalization.CultureInfo.CurrentCulture))
                Catch ex As FormatException
                End Try
            End If
            Return v.ToString
        End Function

        Friend Overridable ReadOnly Property CellFormat As String
            Get
                Return If(m_column Is Nothing, "", m_column.FormatSpecifier)
            End Get
        End Property

        Public ReadOnly Property IsBeingEdited As Boolean
            Get
                Return m_editControl IsNot Nothing
            End Get
        End Property

        Public ReadOnly Property CellEditorControl As Control
            Get
                Return m_editControl
            End Get
        End Property

        ''' <summary>Puts the cell's editor control over the cell.</summary>
        Public Overridable Sub EnterEdit()
            If IsBeingEdited Then Return
            Dim g = GridControl
            If g Is Nothing OrElse Me.ReadOnly Then Return
            Dim ed = CellEditorManager
            If ed Is Nothing Then Return
            If g.CurrentCell IsNot Me Then
                g.CurrentCell = Me
                If g.CurrentCell IsNot Me Then Return
            End If
            Dim ee As New EnteringEditEventArgs
            RaiseEvent EnteringEdit(Me, ee)
            If ee.Cancel Then Return
            m_row.BeginEdit()
            If Not m_row.IsBeingEdited Then Return
            Dim ctl = ed.ActivateControl(Me)
            If ctl Is Nothing Then Return
            m_editControl = ctl
            g.ShowEditor(Me, ctl)
            ed.RaiseActivatingControl(Me, ctl)
        End Sub

        ''' <summary>Takes the editor control away; with commit the edited value becomes the cell's.</summary>
        Public Overridable Sub LeaveEdit(ByVal commit As Boolean)
            If Not IsBeingEdited Then Return
            Dim ctl = m_editControl
            Dim ed = CellEditorManager
            Dim newValue As Object = m_value
            If commit AndAlso ed IsNot Nothing Then
                Try
                    newValue = ed.GetControlValue(ctl, Me)
                Catch ex As Exception
                    commit = False
                End Try
            End If
            Dim le As New LeavingEditEventArgs(newValue, commit)
            RaiseEvent LeavingEdit(Me, le)
            If le.Cancel Then Return
            m_editControl = Nothing
            If ed IsNot Nothing Then ed.DeactivateControl(Me, ctl)
            Dim g = GridControl
            If g IsNot Nothing Then g.HideEditor(ctl)
            If commit Then Value = le.NewValue
        End Sub

        Public Sub BringIntoView()
            Dim g = GridControl
            If g Is Nothing Then Return
            g.BringRowIntoView(m_row)
            If m_column IsNot Nothing Then g.BringColumnIntoView(m_column)
        End Sub

        Protected Friend Overrides Sub CopyFrom(ByVal t As GridElement)
            MyBase.CopyFrom(t)
            Dim c = TryCast(t, Cell)
            If c Is Nothing Then Return
            m_editor = c.m_editor
            m_viewer = c.m_viewer
            m_nullText = c.m_nullText
            CanBeCurrent = c.CanBeCurrent
            BackgroundImage = c.BackgroundImage
            BackgroundImageAlignment = c.BackgroundImageAlignment
            m_value = c.m_value
            ValueChangedEvent = c.ValueChangedEvent
            EnteringEditEvent = c.EnteringEditEvent
            LeavingEditEvent = c.LeavingEditEvent
        End Sub
    End Class

    Public Class DataCell
        Inherits Cell
    End Class

    Public Class ValueCell
        Inherits Cell
    End Class

    Public Class InsertionCell
        Inherits Cell

        ''' <summary>The value shown while the insertion row is not being edited and the cell holds none.</summary>
        Public Property IdleValue As Object

        Public Overrides Function GetDisplayText() As String
            If (m_value Is Nothing OrElse IsDBNull(m_value)) AndAlso IdleValue IsNot Nothing AndAlso Not (m_row IsNot Nothing AndAlso m_row.IsBeingEdited) Then
                Return FormatValue(IdleValue)
            End If
            Return MyBase.GetDisplayText()
        End Function
    End Class

    ''' <summary>A header cell: it shows its column's title and sort direction.</summary>
    Public Class ColumnManagerCell
        Inherits Cell

        Public Overrides Function GetDisplayText() As String
            If m_column Is Nothing Then Return ""
            Return m_column.Title
        End Function

        Public Overrides Property [ReadOnly] As Boolean
            Get
                Return True
            End Get
            Set(ByVal value As Boolean)
            End Set
        End Property
    End Class

    ''' <summary>A cell that computes a statistic over the data rows of its group (or of the grid).</summary>
    Public Class SummaryCell
        Inherits ValueCell

        Public Property StatFunction As StatFunction = StatFunction.None

        Private m_format As String
        Public Property FormatSpecifier As String
            Get
                Return If(m_format, MyBase.CellFormat)
            End Get
            Set(ByVal value As String)
                m_format = value
                Invalidate()
            End Set
        End Property

        Friend Overrides ReadOnly Property CellFormat As String
            Get
                Return FormatSpecifier
            End Get
        End Property

        Public Overrides Property Value As Object
            Get
                If StatFunction = StatFunction.None Then Return m_value
                Return Compute()
            End Get
            Set(ByVal v As Object)
                MyBase.Value = v
            End Set
        End Property

        Private Function Compute() As Object
            Dim fname = Me.FieldName
            Dim rows As IEnumerable
            If m_row IsNot Nothing AndAlso m_row.ParentGroup IsNot Nothing Then
                rows = m_row.ParentGroup.GetSortedDataRows(True)
            ElseIf GridControl IsNot Nothing Then
                rows = GridControl.GetSortedDataRows(True)
            Else
                Return Nothing
            End If
            Dim count = 0, n = 0
            Dim sum As Decimal = 0
            Dim best As Object = Nothing
            For Each r As DataRow In rows
                Dim c = r.Cells(fname)
                If c Is Nothing Then Continue For
                Dim v = c.Value
                If v Is Nothing OrElse IsDBNull(v) Then Continue For
                count += 1
                Select Case StatFunction
                    Case StatFunction.Sum, StatFunction.Avg
                        If IsNumeric(v) Then sum += CDec(v) : n += 1
                    Case StatFunction.Min
                        If best Is Nothing OrElse Column.CompareValues(v, best) < 0 Then best = v
                    Case StatFunction.Max
                        If best Is Nothing OrElse Column.CompareValues(v, best) > 0 Then best = v
                End Select
            Next
            Dim result As Object
            Select Case StatFunction
                Case StatFunction.Count : result = count
                Case StatFunction.Sum : result = sum
                Case StatFunction.Avg : result = If(n = 0, CObj(Nothing), CObj(sum / n))
                Case Else : result = best
            End Select
            Return result
        End Function

    End Class

    ''' <summary>A summary row: a value row whose cells compute statistics (the program keeps its
    ''' totals row in ValueRow variables).</summary>
    Public Class SummaryRow
        Inherits ValueRow

        Public Sub New()
            CanBeCurrent = False
        End Sub

        Protected Friend Overrides ReadOnly Property DefaultBackColor As Color
            Get
                Return SystemColors.Info
            End Get
        End Property

        Protected Friend Overrides Function CreateCell(ByVal column As Column) As Cell
            Return New SummaryCell()
        End Function
    End Class

End Namespace
