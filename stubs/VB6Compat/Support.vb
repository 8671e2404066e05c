' Stand-in for the Support functions and constants of Microsoft.VisualBasic.Compatibility.VB6,
' written from the program's calls: Format with Visual Basic 6 rules, twips/pixels conversions,
' font copies with another size or name, ShowForm, GetItemString, Get/SetItemData and SetDefault.
Imports System.Drawing
Imports System.Text
Imports System.Windows.Forms

Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public Enum MouseButtonConstants
        LeftButton = 1
        RightButton = 2
        MiddleButton = 4
    End Enum

    Public Enum FormShowConstants
        Modeless = 0
        Modal = 1
    End Enum

    <HideModuleName()>
    Public Module Support

        Private dpi As SizeF

        Private Function ScreenDpi() As SizeF
            If dpi.IsEmpty Then
                Try
                    Using g As Graphics = Graphics.FromHwnd(IntPtr.Zero)
                        dpi = New SizeF(g.DpiX, g.DpiY)
                    End Using
                Catch
                    dpi = New SizeF(96, 96)
                End Try
            End If
            Return dpi
        End Function

        Public Function TwipsPerPixelX() As Single
            Return 1440 / ScreenDpi().Width
        End Function

        Public Function TwipsPerPixelY() As Single
            Return 1440 / ScreenDpi().Height
        End Function

        Public Function PixelsToTwipsX(x As Double) As Double
            Return x * TwipsPerPixelX()
        End Function

        Public Function PixelsToTwipsY(y As Double) As Double
            Return y * TwipsPerPixelY()
        End Function

        Public Function TwipsToPixelsX(x As Double) As Double
            Return x / TwipsPerPixelX()
        End Function

        Public Function TwipsToPixelsY(y As Double) As Double
            Return y / TwipsPerPixelY()
        End Function

        Public Function FontChangeSize(currentFont As Font, size As Single) As Font
            Return New Font(currentFont.Name, size, currentFont.Style, GraphicsUnit.Point, currentFont.GdiCharSet, currentFont.GdiVerticalFont)
        End Function

        Public Function FontChangeName(currentFont As Font, name As String) As Font
            Return New Font(name, currentFont.SizeInPoints, currentFont.Style, GraphicsUnit.Point, currentFont.GdiCharSet, currentFont.GdiVerticalFont)
        End Function

        Public Sub ShowForm(form As Form, Optional modal As Integer = FormShowConstants.Modeless, Optional ownerForm As Form = Nothing)
            If modal = FormShowConstants.Modal Then
                form.ShowDialog(ownerForm)
            Else
                If ownerForm IsNot Nothing AndAlso Not form.IsMdiChild Then form.Owner = ownerForm
                form.Show()
            End If
        End Sub

        Public Function GetItemString(list As ListBox, index As Integer) As String
            Return list.GetItemText(list.Items(index))
        End Function

        Public Function GetItemString(list As ComboBox, index As Integer) As String
            Return list.GetItemText(list.Items(index))
        End Function

        ' ItemData: a number kept with each list item (by the item itself, so it follows the item).
        Private ReadOnly itemData As New Global.System.Runtime.CompilerServices.ConditionalWeakTable(Of Control, Dictionary(Of Object, Integer))

        Private Function DataOf(list As Control) As Dictionary(Of Object, Integer)
            Return itemData.GetValue(list, Function(c) New Dictionary(Of Object, Integer)(New SameObject))
        End Function

        Private Class SameObject
            Implements IEqualityComparer(Of Object)
            Public Overloads Function Equals(x As Object, y As Object) As Boolean Implements IEqualityComparer(Of Object).Equals
                Return x Is y
            End Function
            Public Overloads Function GetHashCode(o As Object) As Integer Implements IEqualityComparer(Of Object).GetHashCode
                Return Global.System.Runtime.CompilerServices.RuntimeHelpers.GetHashCode(o)
            End Function
        End Class

        Public Sub SetItemData(list As ListBox, index As Integer, data As Integer)
            DataOf(list)(list.Items(index)) = data
        End Sub

        Public Function GetItemData(list As ListBox, index As Integer) As Integer
            Dim d As Integer
            DataOf(list).TryGetValue(list.Items(index), d)
            Return d
        End Function

        ' Makes the button the default (Enter) button of its form, or takes that role from it.
        Public Sub SetDefault(button As Button, value As Boolean)
            Dim f As Form = button.FindForm()
            If f Is Nothing Then Return
            If value Then
                f.AcceptButton = button
            ElseIf f.AcceptButton Is button Then
                f.AcceptButton = Nothing
            End If
        End Sub

        ' Format as Visual Basic 6 did: a date takes VB6 date patterns (m is the month unless it
        ' follows h or comes before s, n the minute, h the 24-hour clock unless AM/PM is asked)
        ' and a date under a number pattern is its serial day number.
        Public Function Format(expression As Object, Optional style As String = "") As String
            If style Is Nothing Then style = ""
            Dim s As String = TryCast(expression, String)
            If s IsNot Nothing AndAlso style <> "" Then
                If IsNumeric(s) Then
                    expression = CDbl(s)
                ElseIf IsDate(s) Then
                    expression = CDate(s)
                End If
            End If
            If TypeOf expression Is Date Then
                Dim d As Date = CDate(expression)
                If style = "" OrElse namedFormats.Contains(style.ToLowerInvariant()) Then Return Strings.Format(d, style)
                If Not HasDatePart(style) Then Return Strings.Format(d.ToOADate(), style)
                Return d.ToString(NetDatePattern(style))
            End If
            Return Strings.Format(expression, style)
        End Function

        Private ReadOnly namedFormats As String() = {"general date", "long date", "medium date", "short date", "long time", "medium time", "short time"}

        Private Function HasDatePart(style As String) As Boolean
            For Each c As Char In style.ToLowerInvariant()
                If "dmyhnswqt".IndexOf(c) >= 0 OrElse c = "/"c OrElse c = ":"c Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' In this stub, several VB6 date tokens lose their meaning. A lone y passes through as the
        ''' .NET year without century, runs of five or six d are handed to .NET as they stand, and
        ''' w, q and t come out as literal letters. VB6 Format gives these as day of year, short or
        ''' long date, weekday, week, quarter and the ttttt time. The stub's Format also takes no
        ''' first-day-of-week or first-week-of-year arguments.
        ''' </summary>
        Private Function NetDatePattern(style As String) As String
            Dim twelveHour As Boolean = style.IndexOf("AM/PM", StringComparison.OrdinalIgnoreCase) >= 0 OrElse style.IndexOf("A/P", StringComparison.OrdinalIgnoreCase) >= 0
            Dim sb As New StringBuilder
            Dim lastWasHour As Boolean = False
            Dim i As Integer = 0
            While i < style.Length
                Dim c As Char = style(i)
                Dim lc As Char = Char.ToLowerInvariant(c)
                Dim run As Integer = 1
                While i + run < style.Length AndAlso Char.ToLowerInvariant(style(i + run)) = lc AndAlso "dmyhns".IndexOf(lc) >= 0
                    run += 1
                End While
                Select Case lc
                    Case "d"c, "y"c, "s"c
                        sb.Append(lc, run)
                        If lc <> "s"c Then lastWasHour = False
                    Case "h"c
                        sb.Append(If(twelveHour, "h"c, "H"c), run)
                        lastWasHour = True
                    Case "n"c
                        sb.Append("m"c, run)
                        lastWasHour = False
                    Case "m"c
                        If lastWasHour OrElse NextLetterIsS(style, i + run) Then
                            sb.Append("m"c, run)
                        Else
                            sb.Append("M"c, run)
                        End If
                        lastWasHour = False
                    Case "a"c
                        If String.Compare(style, i, "AM/PM", 0, 5, StringComparison.OrdinalIgnoreCase) = 0 Then
                            sb.Append("tt") : run = 5
                        ElseIf String.Compare(style, i, "A/P", 0, 3, StringComparison.OrdinalIgnoreCase) = 0 Then
                            sb.Append("t") : run = 3
                        Else
                            sb.Append("\"c).Append(c)
                        End If
                    Case "/"c, ":"c
                        sb.Append(c)
                    Case "\"c
                        If i + 1 < style.Length Then sb.Append("\"c).Append(style(i + 1)) : run = 2
                    Case "."c, "-"c, " "c, ","c
                        sb.Append(c)
                    Case Else
                        sb.Append("\"c).Append(c)
                End Select
                i += run
            End While
            Return If(sb.Length = 1, "%" & sb.ToString(), sb.ToString())
        End Function

        Private Function NextLetterIsS(style As String, start As Integer) As Boolean
            For j As Integer = start To style.Length - 1
                If Char.IsLetter(style(j)) Then Return Char.ToLowerInvariant(style(j)) = "s"c
            Next
            Return False
        End Function

    End Module

End Namespace
