' Stand-in for the Xceed Chart control (namespace Xceed.Chart): ChartControl with its charts, labels,
' legends and settings, image export, printing and chart files (.xcf), the chart toolbar and the
' licence key holder, written from the program's calls. Drawing is handed to ZedGraph (ChartRenderer).
Imports Xceed.Chart.Core
Imports Xceed.Chart.Standard

Namespace Xceed.Chart

    ''' <summary>Holds the key the program hands over; the stand-in checks no licence.</summary>
    Public NotInheritable Class Licenser
        Public Shared Property LicenseKey As String
    End Class

    Public Class ChartControl
        Inherits Control

        Private m_charts As New ChartCollection From {New Core.Chart}
        Private m_labels As New ChartLabelCollection
        Private m_legends As New LegendCollection From {New Legend}
        Private m_settings As New Settings
        Private m_background As New Background
        Private m_watermarks As New WatermarkCollection
        Private m_interactivity As New InteractivityOperationsCollection

        Public Sub New()
            Me.DoubleBuffered = True
            Me.SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
        End Sub

        ' The designer assigns serialized defaults that may come back empty: those keep the ones here.
        Public Property Charts As ChartCollection
            Get
                Return m_charts
            End Get
            Set(ByVal value As ChartCollection)
                If value IsNot Nothing AndAlso value.Count > 0 Then m_charts = value
            End Set
        End Property

        Public Property Labels As ChartLabelCollection
            Get
                Return m_labels
            End Get
            Set(ByVal value As ChartLabelCollection)
                If value IsNot Nothing Then m_labels = value
            End Set
        End Property

        Public Property Legends As LegendCollection
            Get
                Return m_legends
            End Get
            Set(ByVal value As LegendCollection)
                If value IsNot Nothing AndAlso value.Count > 0 Then m_legends = value
            End Set
        End Property

        Public Property Settings As Settings
            Get
                Return m_settings
            End Get
            Set(ByVal value As Settings)
                If value IsNot Nothing Then m_settings = value
            End Set
        End Property

        Public Property Background As Background
            Get
                Return m_background
            End Get
            Set(ByVal value As Background)
                If value IsNot Nothing Then m_background = value
            End Set
        End Property

        Public Property Watermarks As WatermarkCollection
            Get
                Return m_watermarks
            End Get
            Set(ByVal value As WatermarkCollection)
                If value IsNot Nothing Then m_watermarks = value
            End Set
        End Property

        Public Property InteractivityOperations As InteractivityOperationsCollection
            Get
                Return m_interactivity
            End Get
            Set(ByVal value As InteractivityOperationsCollection)
                If value IsNot Nothing Then m_interactivity = value
            End Set
        End Property

        Public ReadOnly Property ImageExport As New Core.ImageExport(Me)
        Public ReadOnly Property PrintManager As New PrintManager(Me)
        Public ReadOnly Property State As New ChartState(Me)

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Try
                ChartRenderer.Draw(Me, e.Graphics, Me.ClientRectangle)
            Catch ex As Exception
                e.Graphics.DrawString(ex.Message, Me.Font, Brushes.Red, 2, 2)
            End Try
        End Sub

        ''' <summary>Draws the chart into a new bitmap of the given size.</summary>
        Public Function RenderToBitmap(ByVal size As Size) As Bitmap
            Dim bmp As New Bitmap(Math.Max(1, size.Width), Math.Max(1, size.Height))
            Using g = Graphics.FromImage(bmp)
                ChartRenderer.Draw(Me, g, New Rectangle(Point.Empty, bmp.Size))
            End Using
            Return bmp
        End Function

        ''' <summary>Lets the user change the first chart's settings in a property grid.</summary>
        Public Sub ShowEditor()
            Using f As New Form With {.Text = "Chart", .Size = New Size(420, 520), .StartPosition = FormStartPosition.CenterParent}
                f.Controls.Add(New PropertyGrid With {.Dock = DockStyle.Fill, .SelectedObject = Charts(0)})
                f.ShowDialog(Me)
            End Using
            Refresh()
        End Sub
    End Class

    Public Class PrintManager
        Private ReadOnly m_owner As ChartControl

        Friend Sub New(ByVal owner As ChartControl)
            m_owner = owner
        End Sub

        Public Sub ShowDialog()
            Using doc As New Printing.PrintDocument, dlg As New PrintDialog With {.Document = doc}
                AddHandler doc.PrintPage, Sub(s, e) ChartRenderer.Draw(m_owner, e.Graphics, e.MarginBounds)
                If dlg.ShowDialog() = DialogResult.OK Then doc.Print()
            End Using
        End Sub
    End Class

    ''' <summary>Saves and opens the chart's settings, series values and labels in a chart file.</summary>
    Public Class ChartState
        Private ReadOnly m_owner As ChartControl

        Friend Sub New(ByVal owner As ChartControl)
            m_owner = owner
        End Sub

        Public Sub SaveToFile(ByVal fileName As String)
            ChartFile.Save(m_owner, fileName)
        End Sub

        Public Sub LoadFromFile(ByVal fileName As String)
            ChartFile.Load(m_owner, fileName)
            m_owner.Refresh()
        End Sub
    End Class

    Namespace Core
        Public Class ImageExport
            Private ReadOnly m_owner As ChartControl

            Friend Sub New(ByVal owner As ChartControl)
                m_owner = owner
            End Sub

            ''' <summary>
            ''' This stub ignores pixelFormat, quality and transparent: the bitmap is saved in the
            ''' given image format with the encoder's defaults, unlike Xceed Chart, whose export
            ''' applies these arguments.
            ''' </summary>
            Public Sub SaveToImageFile(ByVal fileName As String, ByVal size As Size, ByVal pixelFormat As Imaging.PixelFormat, ByVal format As Imaging.ImageFormat, ByVal quality As Integer, ByVal transparent As Boolean)
                Using bmp = m_owner.RenderToBitmap(size)
                    bmp.Save(fileName, format)
                End Using
            End Sub

            Public Sub ShowDialog()
                Using dlg As New SaveFileDialog With {.Filter = "PNG|*.png|JPEG|*.jpg|Bitmap|*.bmp|GIF|*.gif|TIFF|*.tif"}
                    If dlg.ShowDialog() <> DialogResult.OK Then Return
                    Dim fmts() = {Imaging.ImageFormat.Png, Imaging.ImageFormat.Jpeg, Imaging.ImageFormat.Bmp, Imaging.ImageFormat.Gif, Imaging.ImageFormat.Tiff}
                    SaveToImageFile(dlg.FileName, m_owner.Size, Imaging.PixelFormat.Format32bppArgb, fmts(dlg.FilterIndex - 1), 100, False)
                End Using
            End Sub
        End Class
    End Namespace

    ''' <summary>A toolbar for a ChartControl: copy, save as image and print.</summary>
    Public Class ChartToolbarControl
        Inherits ToolStrip

        ''' <summary>
        ''' In this stub ButtonsConfig and the step values below are stored but never read, so the
        ''' toolbar always has the same three buttons, unlike Xceed Chart's toolbar, which builds
        ''' its buttons from ButtonsConfig.
        ''' </summary>
        Public ReadOnly Property ButtonsConfig As New List(Of ChartToolbarButtons)
        Public Property ChartControl As ChartControl
        Public Property ChartSizeStep As Single
        Public Property ElevationStep As Single
        Public Property OffsetStep As Single
        Public Property RotationStep As Single
        Public Property ZoomStep As Single

        Public Sub New()
            MyBase.New()
            Me.GripStyle = ToolStripGripStyle.Hidden
            Items.Add("Copy", Nothing, Sub(s, e) If ChartControl IsNot Nothing Then Clipboard.SetImage(ChartControl.RenderToBitmap(ChartControl.Size)))
            Items.Add("Save image...", Nothing, Sub(s, e) If ChartControl IsNot Nothing Then ChartControl.ImageExport.ShowDialog())
            Items.Add("Print...", Nothing, Sub(s, e) If ChartControl IsNot Nothing Then ChartControl.PrintManager.ShowDialog())
        End Sub
    End Class

End Namespace
