' Stands in for the interfaces, enums and small helper types of the Syncfusion Edit library that
' the program names (Syncfusion.Windows.Forms.Edit.Interfaces, .Enums, .Utils). Written from the
' program's calls.
Namespace Syncfusion.Windows.Forms.Edit.Enums
    ''' <summary>How a lexem is matched; the program casts 14 to it for a plain keyword.</summary>
    Public Enum FormatType
        Chars = 0
        CommentLineToEndOfLine = 1
        ControlWord = 2
        Custom = 14
    End Enum

    ''' <summary>What the editor does with indentation when Enter is pressed.</summary>
    Public Enum AutoIndentMode
        None = 0
        Block = 1
        Smart = 2
    End Enum

    ''' <summary>The languages ApplyConfiguration knows; the program applies 7, its SQL set.</summary>
    Public Enum KnownLanguages
        SQL = 7
    End Enum
End Namespace

Namespace Syncfusion.Windows.Forms.Edit.Interfaces
    ''' <summary>A named text format: the font and colour of one kind of token.</summary>
    Public Interface ISnippetFormat
        ReadOnly Property Name As String
        Property Font As Font
        Property FontColor As Color
    End Interface

    Public Interface IBackgroundFormat
        Property BackColor As Color
    End Interface

    Public Interface IFormatManager
        Default ReadOnly Property Item(ByVal name As String) As ISnippetFormat
    End Interface

    ''' <summary>A lexem definition, or a container of them (the language itself).</summary>
    Public Interface IConfigLexem
        Property BeginBlock As String
        Property IsBeginRegex As Boolean
        ReadOnly Property SubLexems As ArrayList
        Function IsEqualToBegin(ByVal text As String) As Boolean
    End Interface

    ''' <summary>A token found in the text.</summary>
    Public Interface ILexem
        ReadOnly Property Text As String
    End Interface

    Public Interface IContextChoiceItem
        Property Text As String
        Property Image As Image
        Property BackColor As Color
    End Interface

    ''' <summary>The context choice (intellisense) list of an editor.</summary>
    Public Interface IContextChoiceController
        ReadOnly Property Items As ContextChoiceItemCollection
        ReadOnly Property Images(ByVal name As String) As Image
        Sub AddImage(ByVal name As String, ByVal image As Image)
        ReadOnly Property LexemBeforeDropper As ILexem
    End Interface

    ''' <summary>The find and replace dialogs: the text they search for.</summary>
    Public Interface IFindDialogForm
        Property SearchText As String
    End Interface

    ''' <summary>The items of a context choice list.</summary>
    Public Class ContextChoiceItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of IContextChoiceItem)

        Public Overloads Function Add(ByVal text As String, Optional ByVal image As Image = Nothing) As IContextChoiceItem
            Dim item As New ContextChoiceItem With {.Text = text, .Image = image, .BackColor = Color.Empty}
            MyBase.Add(item)
            Return item
        End Function
    End Class

    Friend Class ContextChoiceItem
        Implements IContextChoiceItem
        Public Property Text As String Implements IContextChoiceItem.Text
        Public Property Image As Image Implements IContextChoiceItem.Image
        Public Property BackColor As Color Implements IContextChoiceItem.BackColor
        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class
End Namespace

Namespace Syncfusion.Windows.Forms.Edit.Utils
    ''' <summary>A place in the text: 1-based line and column, and the offset in the control's text
    ''' (where a line break counts two characters).</summary>
    Public Class TextPoint
        Public ReadOnly Property VirtualLine As Integer
        Public ReadOnly Property VirtualColumn As Integer
        Public ReadOnly Property Offset As Integer
        Public ReadOnly Property Line As Integer
            Get
                Return VirtualLine
            End Get
        End Property

        Public Sub New(ByVal line As Integer, ByVal column As Integer, ByVal offset As Integer)
            VirtualLine = line
            VirtualColumn = column
            Me.Offset = offset
        End Sub

        Public Shared Operator <(ByVal a As TextPoint, ByVal b As TextPoint) As Boolean
            Return a.Offset < b.Offset
        End Operator

        Public Shared Operator >(ByVal a As TextPoint, ByVal b As TextPoint) As Boolean
            Return a.Offset > b.Offset
        End Operator
    End Class

    ''' <summary>A stretch of text: the selection. Top and Bottom are its first and last places,
    ''' Start and End the same places in the order the selection was made.</summary>
    Public Interface ITextRange
        ReadOnly Property Top As TextPoint
        ReadOnly Property Bottom As TextPoint
        ReadOnly Property Start As TextPoint
        ReadOnly Property [End] As TextPoint
    End Interface

    Friend Class TextRange
        Implements ITextRange
        Public ReadOnly Property Top As TextPoint Implements ITextRange.Top
        Public ReadOnly Property Bottom As TextPoint Implements ITextRange.Bottom
        Public ReadOnly Property Start As TextPoint Implements ITextRange.Start
            Get
                Return Top
            End Get
        End Property
        Public ReadOnly Property [End] As TextPoint Implements ITextRange.End
            Get
                Return Bottom
            End Get
        End Property
        Public Sub New(ByVal top As TextPoint, ByVal bottom As TextPoint)
            Me.Top = top
            Me.Bottom = bottom
        End Sub
    End Class

    ''' <summary>A vertical guide line at a 0-based column.</summary>
    Public Class ColumnGuideItem
        Public Property Column As Integer
        Public Property Color As Color
        Public Sub New(ByVal column As Integer, ByVal color As Color)
            Me.Column = column
            Me.Color = color
        End Sub
    End Class
End Namespace
