' Stands in for the Xceed Grid library's style sheets and gradients, written from the program's
' calls: a style sheet holds colours and fonts for parts of a grid, applies them to a grid, and is
' saved to and loaded from an XML file.
Imports System.Xml
Imports System.ComponentModel

Namespace Xceed.Grid

    Public Class GradientStop
        Public Sub New()
        End Sub
        Public Sub New(ByVal color As Color, ByVal offset As Single)
            Me.Color = color
            Me.Offset = offset
        End Sub
        Public Property Color As Color
        ''' <summary>Where the colour stands along the gradient, 0 to 1.</summary>
        Public Property Offset As Single
    End Class

    Public Class GradientMap
        Public ReadOnly Property GradientStops As New List(Of GradientStop)
        Public Property GradientMode As Xceed.UI.GradientMode = Xceed.UI.GradientMode.Vertical
    End Class

    ''' <summary>Colours and font for one kind of grid element.</summary>
    Public Class VisualGridElementStyle
        Public Property BackColor As Color = Color.Empty
        Public Property ForeColor As Color = Color.Empty
        Public Property GridLineColor As Color = Color.Empty
        Public Property Font As Font
        Public Property GradientMap As GradientMap
        Public Property OverrideUIStyle As Boolean

        ''' <summary>The plain colour to paint: the back colour, else the gradient's first stop.</summary>
        Friend ReadOnly Property EffectiveBackColor As Color
            Get
                If Not BackColor.IsEmpty Then Return BackColor
                ' In this stub a gradient is reduced to the plain colour of its first stop in list
                ' order, whatever the stop's offset, whereas the library paints the gradient
                ' itself across the element.
                If GradientMap IsNot Nothing AndAlso GradientMap.GradientStops.Count > 0 Then Return GradientMap.GradientStops(0).Color
                Return Color.Empty
            End Get
        End Property

        Friend Sub ApplyTo(ByVal e As GridElement)
            If e Is Nothing Then Return
            If Not EffectiveBackColor.IsEmpty Then e.BackColor = EffectiveBackColor
            If Not ForeColor.IsEmpty Then e.ForeColor = ForeColor
            If Font IsNot Nothing Then e.Font = Font
        End Sub

        Friend Sub Write(ByVal w As XmlWriter, ByVal name As String)
            w.WriteStartElement(name)
            If Not BackColor.IsEmpty Then w.WriteAttributeString("BackColor", ColorTranslator.ToHtml(BackColor))
            If Not ForeColor.IsEmpty Then w.WriteAttributeString("ForeColor", ColorTranslator.ToHtml(ForeColor))
            If Not GridLineColor.IsEmpty Then w.WriteAttributeString("GridLineColor", ColorTranslator.ToHtml(GridLineColor))
            If Font IsNot Nothing Then w.WriteAttributeString("Font", TypeDescriptor.GetConverter(GetType(Font)).ConvertToInvariantString(Font))
            If OverrideUIStyle Then w.WriteAttributeString("OverrideUIStyle", "true")
            If GradientMap IsNot Nothing Then
                w.WriteStartElement("GradientMap")
                w.WriteAttributeString("GradientMode", GradientMap.GradientMode.ToString)
                For Each s In GradientMap.GradientStops
                    w.WriteStartElement("GradientStop")
                    w.WriteAttributeString("Color", ColorTranslator.ToHtml(s.Color))
                    w.WriteAttributeString("Offset", s.Offset.ToString(Globalization.CultureInfo.InvariantCulture))
                    w.WriteEndElement()
                Next
                w.WriteEndElement()
            End If
            w.WriteEndElement()
        End Sub

        Friend Shared Function Read(ByVal e As XmlElement) As VisualGridElementStyle
            Dim s As New VisualGridElementStyle
            If e.HasAttribute("BackColor") Then s.BackColor = ColorTranslator.FromHtml(e.GetAttribute("BackColor"))
            If e.HasAttribute("ForeColor") Then s.ForeColor = ColorTranslator.FromHtml(e.GetAttribute("ForeColor"))
            If e.HasAttribute("GridLineColor") Then s.GridLineColor = ColorTranslator.FromHtml(e.GetAttribute("GridLineColor"))
            If e.HasAttribute("Font") Then s.Font = CType(TypeDescriptor.GetConverter(GetType(Font)).ConvertFromInvariantString(e.GetAttribute("Font")), Font)
            s.OverrideUIStyle = e.GetAttribute("OverrideUIStyle") = "true"
            Dim gm = TryCast(e.SelectSingleNode("GradientMap"), XmlElement)
            If gm IsNot Nothing Then
                s.GradientMap = New GradientMap
                s.GradientMap.GradientMode = CType([Enum].Parse(GetType(Xceed.UI.GradientMode), gm.GetAttribute("GradientMode")), Xceed.UI.GradientMode)
                For Each st As XmlElement In gm.SelectNodes("GradientStop")
                    s.GradientMap.GradientStops.Add(New GradientStop(ColorTranslator.FromHtml(st.GetAttribute("Color")),
                        Single.Parse(st.GetAttribute("Offset"), Globalization.CultureInfo.InvariantCulture)))
                Next
            End If
            Return s
        End Function
    End Class

    Public Class StyleSheet
        Public Property Grid As New VisualGridElementStyle
        Public Property ColumnManagerRow As New VisualGridElementStyle
        Public Property RowSelectorPane As New VisualGridElementStyle
        Public Property GroupManagerRow As New VisualGridElementStyle
        Public Property FixedHeader As New VisualGridElementStyle
        Public Property FixedFooter As New VisualGridElementStyle
        Public Property GridHeader As New VisualGridElementStyle
        Public Property InsertionRow As New VisualGridElementStyle
        ''' <summary>Styles the data rows take in turn (one style, or two for alternating rows).</summary>
        Public ReadOnly Property DataRows As New List(Of VisualGridElementStyle)

        Private Iterator Function Parts() As IEnumerable(Of KeyValuePair(Of String, VisualGridElementStyle))
            Yield New KeyValuePair(Of String, VisualGridElementStyle)("Grid", Grid)
            Yield New KeyValuePair(Of String, VisualGridElementStyle)("ColumnManagerRow", ColumnManagerRow)
            Yield New KeyValuePair(Of String, VisualGridElementStyle)("RowSelectorPane", RowSelectorPane)
            Yield New KeyValuePair(Of String, VisualGridElementStyle)("GroupManagerRow", GroupManagerRow)
            Yield New KeyValuePair(Of String, VisualGridElementStyle)("FixedHeader", FixedHeader)
            Yield New KeyValuePair(Of String, VisualGridElementStyle)("FixedFooter", FixedFooter)
            Yield New KeyValuePair(Of String, VisualGridElementStyle)("GridHeader", GridHeader)
            Yield New KeyValuePair(Of String, VisualGridElementStyle)("InsertionRow", InsertionRow)
        End Function

        Public Sub Save(ByVal fileName As String, ByVal overwrite As Boolean)
            If Not overwrite AndAlso IO.File.Exists(fileName) Then Throw New IO.IOException("The file already exists: " & fileName)
            Using w = XmlWriter.Create(fileName, New XmlWriterSettings With {.Indent = True})
                w.WriteStartElement("StyleSheet")
                For Each p In Parts()
                    p.Value.Write(w, p.Key)
                Next
                For Each d In DataRows
                    d.Write(w, "DataRow")
                Next
                w.WriteEndElement()
            End Using
        End Sub

        Public Shared Function Load(ByVal fileName As String) As StyleSheet
            Dim doc As New XmlDocument
            doc.Load(fileName)
            Dim ss As New StyleSheet
            Dim root = doc.DocumentElement
            For Each e As XmlElement In root.ChildNodes.OfType(Of XmlElement)()
                Dim s = VisualGridElementStyle.Read(e)
                Select Case e.Name
                    Case "Grid" : ss.Grid = s
                    Case "ColumnManagerRow" : ss.ColumnManagerRow = s
                    Case "RowSelectorPane" : ss.RowSelectorPane = s
                    Case "GroupManagerRow" : ss.GroupManagerRow = s
                    Case "FixedHeader" : ss.FixedHeader = s
                    Case "FixedFooter" : ss.FixedFooter = s
                    Case "GridHeader" : ss.GridHeader = s
                    Case "InsertionRow" : ss.InsertionRow = s
                    Case "DataRow" : ss.DataRows.Add(s)
                End Select
            Next
            Return ss
        End Function

        Friend Sub ApplyTo(ByVal g As GridControl)
            If Not Grid.EffectiveBackColor.IsEmpty Then g.BackColor = Grid.EffectiveBackColor
            If Not Grid.ForeColor.IsEmpty Then g.ForeColor = Grid.ForeColor
            If Grid.Font IsNot Nothing Then g.Font = Grid.Font
            If Not Grid.GridLineColor.IsEmpty Then g.GridLineColor = Grid.GridLineColor
            If Not RowSelectorPane.EffectiveBackColor.IsEmpty Then g.RowSelectorPane.BackColor = RowSelectorPane.EffectiveBackColor
            If RowSelectorPane.GradientMap IsNot Nothing Then g.RowSelectorPane.GradientMap = RowSelectorPane.GradientMap
            For Each l In {g.FixedHeaderRows, g.FixedFooterRows, g.HeaderRows, g.FooterRows}
                For Each r In l
                    If TypeOf r Is Xceed.Grid.InsertionRow Then InsertionRow.ApplyTo(r)
                Next
            Next
            For Each r In g.FixedHeaderRows
                FixedHeader.ApplyTo(r)
                If TypeOf r Is Xceed.Grid.ColumnManagerRow Then ColumnManagerRow.ApplyTo(r)
            Next
            For Each r In g.HeaderRows
                GridHeader.ApplyTo(r)
                If TypeOf r Is Xceed.Grid.ColumnManagerRow Then ColumnManagerRow.ApplyTo(r)
            Next
            For Each r In g.FixedFooterRows
                FixedFooter.ApplyTo(r)
            Next
            For Each grp In g.Groups
                ApplyToGroup(grp)
            Next
            If DataRows.Count > 0 Then
                DataRows(0).ApplyTo(g.DataRowTemplate)
                Dim i = 0
                For Each r As DataRow In g.GetSortedDataRows(True)
                    DataRows(i Mod DataRows.Count).ApplyTo(r)
                    i += 1
                Next
            End If
        End Sub

        Private Sub ApplyToGroup(ByVal grp As Group)
            For Each r In grp.HeaderRows
                If TypeOf r Is Xceed.Grid.GroupManagerRow Then GroupManagerRow.ApplyTo(r)
            Next
            For Each sg In grp.Groups
                ApplyToGroup(sg)
            Next
        End Sub
    End Class

End Namespace
