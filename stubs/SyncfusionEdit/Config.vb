' Stands in for the Syncfusion Edit language configuration the program builds on
' (Syncfusion.Windows.Forms.Edit.Implementation.Config and .Formatting): the language with its
' named formats and its lexems, which the editor reads to know which typed characters drop the
' context choice list and how a line is commented. Written from the program's calls.
Imports System.Text.RegularExpressions
Imports Syncfusion.Windows.Forms.Edit.Enums
Imports Syncfusion.Windows.Forms.Edit.Interfaces

Namespace Syncfusion.Windows.Forms.Edit.Implementation.Formatting
    ''' <summary>One named format: font, colour and background of a kind of token.</summary>
    Public Class Format
        Implements ISnippetFormat, IBackgroundFormat

        Public ReadOnly Property Name As String Implements ISnippetFormat.Name
        Public Property Font As Font Implements ISnippetFormat.Font
        Public Property FontColor As Color = Color.Black Implements ISnippetFormat.FontColor
        Public Property BackColor As Color = Color.Empty Implements IBackgroundFormat.BackColor

        Public Sub New(ByVal name As String)
            Me.Name = name
        End Sub
    End Class

    ''' <summary>The named formats, found by name or by position.</summary>
    Public Class FormatManager
        Implements IFormatManager

        Private ReadOnly formats As New List(Of Format)

        Public ReadOnly Property Count As Integer
            Get
                Return formats.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As ISnippetFormat
            Get
                Return formats(index)
            End Get
        End Property

        ''' <summary>The format of that name, or Nothing.</summary>
        Default Public ReadOnly Property Item(ByVal name As String) As ISnippetFormat Implements IFormatManager.Item
            Get
                Return formats.Find(Function(f) String.Equals(f.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        ''' <summary>Adds a format, or returns the one already of that name.</summary>
        Public Function Add(ByVal name As String) As ISnippetFormat
            Dim f As ISnippetFormat = Item(name)
            If f Is Nothing Then
                f = New Format(name)
                formats.Add(f)
            End If
            Return f
        End Function

        ''' <summary>Adds a format of that name with the font and colours of another.</summary>
        Public Function Add(ByVal name As String, ByVal baseFormat As ISnippetFormat) As ISnippetFormat
            Dim f As Format = Add(name)
            If baseFormat IsNot Nothing Then
                f.Font = baseFormat.Font
                f.FontColor = baseFormat.FontColor
                If TypeOf baseFormat Is IBackgroundFormat Then f.BackColor = CType(baseFormat, IBackgroundFormat).BackColor
            End If
            Return f
        End Function
    End Class
End Namespace

Namespace Syncfusion.Windows.Forms.Edit.Implementation.Config
    ''' <summary>The configuration a designer hands to an editor (its Configurator).</summary>
    Public Class Config
    End Class

    ''' <summary>A language: its formats and its lexems.</summary>
    Public Class ConfigLanguage
        Inherits Formatting.FormatManager
        Implements IConfigLexem

        ''' <summary>What a comment line starts with.</summary>
        Public Property CommentText As String = "--"
        Public ReadOnly Property Lexems As New ArrayList

        Public Sub New()
            For Each f In New String() {"Text", "KeyWord", "Number", "Comment", "String", "Operator"}
                Add(f)
            Next
        End Sub

        ''' <summary>The language's sub-lexems are its lexems.</summary>
        Public ReadOnly Property SubLexems As ArrayList Implements IConfigLexem.SubLexems
            Get
                Return Lexems
            End Get
        End Property

        Public Property BeginBlock As String = "" Implements IConfigLexem.BeginBlock
        Public Property IsBeginRegex As Boolean Implements IConfigLexem.IsBeginRegex

        Public Function IsEqualToBegin(ByVal text As String) As Boolean Implements IConfigLexem.IsEqualToBegin
            Return False
        End Function

        ''' <summary>The editor reads the lexems afresh at each keystroke, so nothing is cached.</summary>
        Public Sub ResetCaches()
        End Sub
    End Class

    ''' <summary>One lexem: the text that begins (and ends) it, how it is formatted, and whether
    ''' typing it drops the context choice list.</summary>
    Public Class ConfigLexem
        Implements IConfigLexem

        Public Property BeginBlock As String = "" Implements IConfigLexem.BeginBlock
        Public Property EndBlock As String = ""
        Public Property Type As FormatType
        Public Property IsComplex As Boolean
        Public Property IsBeginRegex As Boolean Implements IConfigLexem.IsBeginRegex
        Public Property FormatName As String = ""
        Public Property CollapseName As String = ""
        Public Property IsCollapsable As Boolean
        Public Property OnlyLocalSublexems As Boolean
        Public Property AllowTriggers As Boolean = True
        Public Property DropContextChoiceList As Boolean
        Public Property ParentConfig As IConfigLexem
        Public ReadOnly Property SubLexems As New ArrayList Implements IConfigLexem.SubLexems

        Public Sub New()
        End Sub

        Public Sub New(ByVal beginBlock As String, ByVal endBlock As String, ByVal type As FormatType, ByVal isComplex As Boolean)
            Me.BeginBlock = beginBlock
            Me.EndBlock = endBlock
            Me.Type = type
            Me.IsComplex = isComplex
        End Sub

        ''' <summary>True when text is what begins this lexem (matched whole, as a pattern when
        ''' IsBeginRegex).</summary>
        Public Function IsEqualToBegin(ByVal text As String) As Boolean Implements IConfigLexem.IsEqualToBegin
            If IsBeginRegex Then
                If BeginBlock = "" Then Return False
                Return Regex.IsMatch(text, "^(?:" & BeginBlock & ")$")
            End If
            Return String.Equals(text, BeginBlock, StringComparison.OrdinalIgnoreCase)
        End Function
    End Class
End Namespace
