' Stands in for the Xceed Grid library: the enumerations, attributes and event arguments that the
' program names, written from the program's calls.
Imports System.ComponentModel

Namespace Xceed.Grid

    Public Enum SortDirection
        None
        Ascending
        Descending
    End Enum

    Public Enum HorizontalAlignment
        [Default]
        Left
        Center
        Right
    End Enum

    Public Enum VerticalAlignment
        [Default]
        Top
        Center
        Bottom
    End Enum

    Public Enum GridScrollBars
        None
        Horizontal
        Vertical
        Both
    End Enum

    Public Enum AutoHeightMode
        None
        Manual
        AllCells
        MultipleLines
        AllContent
        ResizeColumns
    End Enum

    Public Enum StatFunction
        None
        Min
        Max
        Count
        Sum
        Avg
    End Enum

    Public Enum ScrollDirection
        Up
        Down
        Left
        Right
    End Enum

    Public Enum CreateControlMode
        ClonedInstance
        SingleInstance
    End Enum

    Public Enum ShowFixedColumnSplitter
        [Default]
        None
        Always
    End Enum

    Public Enum CellEditorDisplayConditions
        None = 0
        RowIsCurrent = 1
        CellIsCurrent = 2
        MouseOverCell = 4
        Always = 8
    End Enum

    ''' <summary>Marks a property of a grid element that the designer copies to its instances.</summary>
    <AttributeUsage(AttributeTargets.Property)>
    Public Class ApplyToDesignerAttribute
        Inherits Attribute
        Public Sub New(ByVal apply As Boolean)
            Me.Apply = apply
        End Sub
        Public ReadOnly Property Apply As Boolean
    End Class

    ''' <summary>Holds the key the program hands over; the stand-in checks no licence.</summary>
    Public NotInheritable Class Licenser
        Public Shared Property LicenseKey As String
    End Class

    Public Class GridPaintEventArgs
        Inherits EventArgs
        Public Sub New(ByVal g As Graphics, ByVal clip As Rectangle)
            Graphics = g
            ClipRectangle = clip
        End Sub
        Public ReadOnly Property Graphics As Graphics
        Public ReadOnly Property ClipRectangle As Rectangle
    End Class

    Public Class AddingDataRowEventArgs
        Inherits EventArgs
        Public Sub New(ByVal row As DataRow)
            DataRow = row
        End Sub
        Public Property DataRow As DataRow
    End Class

    Public Class GroupAddedEventArgs
        Inherits EventArgs
        Public Sub New(ByVal g As Group)
            Group = g
        End Sub
        Public ReadOnly Property Group As Group
    End Class

    Public Class RowValidationErrorEventArgs
        Inherits EventArgs
        Public Sub New(ByVal row As CellRow, ByVal ex As Exception)
            Row = row
            Exception = ex
        End Sub
        Public ReadOnly Property Row As CellRow
        Public ReadOnly Property Exception As Exception
        Public Property CancelEdit As Boolean
    End Class

    Public Class EnteringEditEventArgs
        Inherits CancelEventArgs
    End Class

    Public Class LeavingEditEventArgs
        Inherits CancelEventArgs
        Public Sub New(ByVal newValue As Object, ByVal commit As Boolean)
            Me.NewValue = newValue
            Me.Commit = commit
        End Sub
        Public Property NewValue As Object
        Public ReadOnly Property Commit As Boolean
    End Class

End Namespace
