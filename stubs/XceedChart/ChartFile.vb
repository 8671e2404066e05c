' Part of the Xceed Chart stand-in: the chart file (.xcf) that ChartControl.State saves and opens.
' Its own plain XML format: every public setting of the charts (series with their values and
' labels, axes, walls), labels, legends, settings and background, written by reflection over the
' stand-in's classes and read back into a control.
Imports System.Reflection
Imports System.Xml.Linq
Imports System.ComponentModel

Namespace Xceed.Chart

    Friend Module ChartFile

        Private ReadOnly Roots() As String = {"Charts", "Labels", "Legends", "Settings", "Background"}

        Sub Save(ByVal cc As ChartControl, ByVal fileName As String)
            Dim root As New XElement("XceedChartStandIn")
            For Each name In Roots
                root.Add(ToXml(name, CallByName(cc, name, CallType.Get)))
            Next
            root.Save(fileName)
        End Sub

        Sub Load(ByVal cc As ChartControl, ByVal fileName As String)
            Dim root = XElement.Load(fileName)
            For Each name In Roots
                Dim el = root.Element(name)
                If el IsNot Nothing Then ReadInto(el, CallByName(cc, name, CallType.Get))
            Next
        End Sub

        Private Function IsSimple(ByVal t As Type) As Boolean
            Return t.IsPrimitive OrElse t.IsEnum OrElse t Is GetType(String) OrElse t Is GetType(Decimal) OrElse t Is GetType(DateTime) _
                OrElse t Is GetType(Color) OrElse t Is GetType(Font) OrElse t Is GetType(Point) OrElse t Is GetType(PointF) OrElse t Is GetType(Size)
        End Function

        ' PointF has no type converter: it is written as "x;y".
        Private Function ToText(ByVal v As Object) As String
            If TypeOf v Is PointF Then Return CType(v, PointF).X.ToString(Globalization.CultureInfo.InvariantCulture) & ";" & CType(v, PointF).Y.ToString(Globalization.CultureInfo.InvariantCulture)
            Return TypeDescriptor.GetConverter(v.GetType).ConvertToInvariantString(v)
        End Function

        Private Function FromText(ByVal t As Type, ByVal s As String) As Object
            If t Is GetType(PointF) Then
                Dim xy = s.Split(";"c)
                Return New PointF(Single.Parse(xy(0), Globalization.CultureInfo.InvariantCulture), Single.Parse(xy(1), Globalization.CultureInfo.InvariantCulture))
            End If
            Return TypeDescriptor.GetConverter(t).ConvertFromInvariantString(s)
        End Function

        Private Function Props(ByVal t As Type) As IEnumerable(Of PropertyInfo)
            Return t.GetProperties(BindingFlags.Public Or BindingFlags.Instance).Where(Function(p) p.GetIndexParameters.Length = 0)
        End Function

        Private Function ToXml(ByVal name As String, ByVal o As Object) As XElement
            Dim el As New XElement(name)
            If o Is Nothing OrElse TypeOf o Is DBNull Then
                el.SetAttributeValue("null", "1")
            ElseIf IsSimple(o.GetType) Then
                el.SetAttributeValue("t", o.GetType.FullName)
                el.Value = ToText(o)
            Else
                el.SetAttributeValue("type", o.GetType.FullName)
                If TypeOf o Is IList Then
                    For Each item In CType(o, IList)
                        el.Add(ToXml("item", item))
                    Next
                Else
                    For Each p In Props(o.GetType)
                        Dim v = p.GetValue(o, Nothing)
                        If v Is Nothing Then Continue For
                        If IsSimple(p.PropertyType) Then
                            If p.CanWrite Then el.SetAttributeValue(p.Name, ToText(v))
                        Else
                            el.Add(ToXml(p.Name, v))
                        End If
                    Next
                End If
            End If
            Return el
        End Function

        Private Function FindType(ByVal name As String) As Type
            Return If(GetType(ChartFile).Assembly.GetType(name), If(GetType(Color).Assembly.GetType(name), Type.GetType(name)))
        End Function

        Private Function FromXml(ByVal el As XElement) As Object
            If el.Attribute("null") IsNot Nothing Then Return Nothing
            If el.Attribute("t") IsNot Nothing Then
                Dim t = If(FindType(el.Attribute("t").Value), GetType(String))
                Return FromText(t, el.Value)
            End If
            Dim o = Activator.CreateInstance(FindType(el.Attribute("type").Value))
            ReadInto(el, o)
            Return o
        End Function

        Private Sub ReadInto(ByVal el As XElement, ByVal o As Object)
            If TypeOf o Is IList Then
                Dim list = CType(o, IList)
                list.Clear()
                For Each item In el.Elements("item")
                    list.Add(FromXml(item))
                Next
                Return
            End If
            For Each p In Props(o.GetType)
                If IsSimple(p.PropertyType) Then
                    Dim a = el.Attribute(p.Name)
                    If a IsNot Nothing AndAlso p.CanWrite Then p.SetValue(o, FromText(p.PropertyType, a.Value), Nothing)
                    Continue For
                End If
                Dim child = el.Element(p.Name)
                If child Is Nothing OrElse child.Attribute("type") Is Nothing Then Continue For
                Dim cur = p.GetValue(o, Nothing)
                If cur IsNot Nothing AndAlso cur.GetType.FullName = child.Attribute("type").Value Then
                    ReadInto(child, cur)
                ElseIf p.CanWrite Then
                    p.SetValue(o, FromXml(child), Nothing)
                End If
            Next
        End Sub

    End Module

End Namespace
