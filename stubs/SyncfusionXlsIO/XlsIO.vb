' Stands in for the Syncfusion XlsIO library (Syncfusion.XlsIO): the engine, application,
' workbook, worksheet, range, style and hyperlink types the program's native Excel export, load
' and compare reports call. Written from those calls; the files are read and written with NPOI
' (.xls through HSSF, .xlsx through XSSF). Rows and columns are 1-based, as the program uses them.
Namespace Syncfusion.XlsIO
    ''' <summary>The file format a new workbook is created in.</summary>
    Public Enum ExcelVersion
        Excel97to2003
        Excel2007
        Excel2010
        Excel2013
    End Enum

    Public Enum ExcelHyperLinkType
        File
    End Enum

    ''' <summary>Colours by their index in the workbook palette.</summary>
    Public Enum ExcelKnownColors
        Light_yellow = 43
    End Enum

    Public Enum ExcelLineStyle
        Thin
        Medium
        Thick
        [Double]
    End Enum

    Public Enum ExcelBordersIndex
        DiagonalDown
        DiagonalUp
        EdgeTop
        EdgeBottom
        EdgeRight
        EdgeLeft
    End Enum

    Public Interface IApplication
        ReadOnly Property Workbooks As XlsWorkbooks
        Property DefaultVersion As ExcelVersion
    End Interface

    Public Interface IWorkbook
        ReadOnly Property Worksheets As XlsWorksheets
        ReadOnly Property TabSheets(ByVal index As Integer) As IWorksheet
        ReadOnly Property Styles As XlsStyles
        ReadOnly Property Names As XlsNames
        Sub SaveAs(ByVal fileName As String)
        Sub Save()
        Sub Close()
    End Interface

    Public Interface IWorksheet
        Property Name As String
        ReadOnly Property ProtectContents As Boolean
        Sub Protect(ByVal password As String)
        Sub Unprotect(ByVal password As String)
        ReadOnly Property Rows As IRange()
        ReadOnly Property Columns As IRange()
        ReadOnly Property Range As IRange
        ReadOnly Property Range(ByVal row As Integer, ByVal column As Integer) As IRange
        ReadOnly Property Range(ByVal row As Integer, ByVal column As Integer, ByVal lastRow As Integer, ByVal lastColumn As Integer) As IRange
        ReadOnly Property HyperLinks As XlsHyperLinks
        Sub Clear()
        Sub Move(ByVal index As Integer)
        Sub Activate()
        Sub SetDefaultColumnStyle(ByVal column As Integer, ByVal style As IStyle)
        Sub AutofitColumn(ByVal column As Integer)
        Sub SetColumnWidthInPixels(ByVal column As Integer, ByVal pixels As Integer)
        Sub ImportArray(ByVal values As Object(,), ByVal row As Integer, ByVal column As Integer)
    End Interface

    Public Interface IRange
        ''' <summary>Sets the cells to text as it is.</summary>
        Property Text As String
        ''' <summary>Sets the cells to a number, a date or text, as the string reads (text in a
        ''' text-formatted cell).</summary>
        Property Value As String
        ''' <summary>The first cell as its number format shows it.</summary>
        ReadOnly Property DisplayText As String
        Property NumberFormat As String
        ReadOnly Property CellStyle As IStyle
        ReadOnly Property Borders As XlsBorders
        ReadOnly Property LastRow As Integer
        ReadOnly Property LastColumn As Integer
    End Interface

    Public Interface IStyle
        ReadOnly Property Font As XlsFont
        ReadOnly Property Interior As XlsInterior
        ReadOnly Property Borders As XlsBorders
        Property Color As System.Drawing.Color
        Property NumberFormat As String
    End Interface

    Public Interface IHyperLink
        Property Type As ExcelHyperLinkType
        Property Address As String
        Property TextToDisplay As String
    End Interface

    ''' <summary>Holds the application whose workbooks the program opens and creates.</summary>
    Public Class ExcelEngine
        Implements IDisposable

        Public ReadOnly Property Excel As IApplication = New XlsApplication
        Public Property ThrowNotSavedOnDestroy As Boolean

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Friend Class XlsApplication
        Implements IApplication
        Public ReadOnly Property Workbooks As XlsWorkbooks Implements IApplication.Workbooks
        Public Property DefaultVersion As ExcelVersion = ExcelVersion.Excel2007 Implements IApplication.DefaultVersion

        Public Sub New()
            Workbooks = New XlsWorkbooks(Me)
        End Sub
    End Class
End Namespace
