' Stands in for the Xceed Grid library: the base of every grid element (rows, cells, columns),
' written from the program's calls. Colours and font fall back to the parent when not set.
Imports System.ComponentModel

Namespace Xceed.Grid

    Public MustInherit Class GridElement
        Implements ISupportInitialize

        Private m_back As Color = Color.Empty
        Private m_fore As Color = Color.Empty
        Private m_font As Font
        Private m_visible As Boolean = True
        Private m_readOnly As Boolean
        Private m_hAlign As HorizontalAlignment = HorizontalAlignment.Default
        Private m_vAlign As VerticalAlignment = VerticalAlignment.Default
        Private m_trimming As StringTrimming = StringTrimming.Character
        Private m_wordWrap As Boolean
        Private m_trimSet, m_wrapSet As Boolean

        Public Property Tag As Object

        ''' <summary>Mouse events of a row over one of its cells come with the cell as sender; points are in the grid's coordinates.</summary>
        Public Event MouseDown As MouseEventHandler
        Public Event MouseUp As MouseEventHandler
        Public Event MouseMove As MouseEventHandler
        Public Event MouseEnter As EventHandler
        Public Event MouseLeave As EventHandler
        Public Event Click As EventHandler
        Public Event DoubleClick As EventHandler
        Public Event VisibleChanged As EventHandler

        ''' <summary>The element whose look this one inherits when its own is not set.</summary>
        Protected Friend MustOverride ReadOnly Property ParentElement As GridElement
        Public MustOverride ReadOnly Property GridControl As GridControl

        Public ReadOnly Property ParentGrid As GridControl
            Get
                Return GridControl
            End Get
        End Property

        Protected Friend Overridable ReadOnly Property DefaultBackColor As Color
            Get
                Dim p = ParentElement
                If p IsNot Nothing Then Return p.BackColor
                Dim g = GridControl
                If g IsNot Nothing Then Return g.BackColor
                Return SystemColors.Window
            End Get
        End Property

        ''' <summary>A second source of look (a cell's column) used when the first parent sets none.</summary>
        Protected Friend Overridable ReadOnly Property SecondaryElement As GridElement
            Get
                Return Nothing
            End Get
        End Property

        Public Overridable Property BackColor As Color
            Get
                If Not m_back.IsEmpty Then Return m_back
                Dim p = ParentElement, s = SecondaryElement
                If s IsNot Nothing AndAlso s.HasOwnBackColor AndAlso Not (p IsNot Nothing AndAlso p.HasOwnBackColor) Then Return s.BackColor
                Return DefaultBackColor
            End Get
            Set(ByVal value As Color)
                m_back = value
                Invalidate()
            End Set
        End Property

        Public Overridable Property ForeColor As Color
            Get
                If Not m_fore.IsEmpty Then Return m_fore
                Dim p = ParentElement, s = SecondaryElement
                If s IsNot Nothing AndAlso s.HasOwnForeColor AndAlso Not (p IsNot Nothing AndAlso p.HasOwnForeColor) Then Return s.ForeColor
                If p IsNot Nothing Then Return p.ForeColor
                Dim g = GridControl
                If g IsNot Nothing Then Return g.ForeColor
                Return SystemColors.WindowText
            End Get
            Set(ByVal value As Color)
                m_fore = value
                Invalidate()
            End Set
        End Property

        Public Overridable Property Font As Font
            Get
                If m_font IsNot Nothing Then Return m_font
                Dim p = ParentElement, s = SecondaryElement
                If s IsNot Nothing AndAlso s.HasOwnFont AndAlso Not (p IsNot Nothing AndAlso p.HasOwnFont) Then Return s.Font
                If p IsNot Nothing Then Return p.Font
                Dim g = GridControl
                If g IsNot Nothing Then Return g.Font
                Return Control.DefaultFont
            End Get
            Set(ByVal value As Font)
                m_font = value
                Invalidate()
            End Set
        End Property

        Friend ReadOnly Property HasOwnBackColor As Boolean
            Get
                Return Not m_back.IsEmpty
            End Get
        End Property
        Friend ReadOnly Property HasOwnForeColor As Boolean
            Get
                Return Not m_fore.IsEmpty
            End Get
        End Property
        Friend ReadOnly Property HasOwnFont As Boolean
            Get
                Return m_font IsNot Nothing
            End Get
        End Property

        Public Sub ResetBackColor()
            BackColor = Color.Empty
        End Sub
        Public Sub ResetForeColor()
            ForeColor = Color.Empty
        End Sub

        Public Overridable Property Visible As Boolean
            Get
                Return m_visible
            End Get
            Set(ByVal value As Boolean)
                If m_visible = value Then Return
                m_visible = value
                RaiseEvent VisibleChanged(Me, EventArgs.Empty)
                OnLayoutChanged()
            End Set
        End Property

        Public Overridable Property [ReadOnly] As Boolean
            Get
                Return m_readOnly
            End Get
            Set(ByVal value As Boolean)
                m_readOnly = value
                m_readOnlySet = True
            End Set
        End Property

        Private m_readOnlySet As Boolean
        ''' <summary>Whether ReadOnly was set on this element (else it follows its parents).</summary>
        Friend ReadOnly Property HasOwnReadOnly As Boolean
            Get
                Return m_readOnlySet
            End Get
        End Property

        Public Property HorizontalAlignment As HorizontalAlignment
            Get
                If m_hAlign = HorizontalAlignment.Default AndAlso ParentElement IsNot Nothing Then Return ParentElement.HorizontalAlignment
                If m_hAlign = HorizontalAlignment.Default AndAlso GridControl IsNot Nothing Then Return GridControl.HorizontalAlignment
                Return m_hAlign
            End Get
            Set(ByVal value As HorizontalAlignment)
                m_hAlign = value
                Invalidate()
            End Set
        End Property

        Public Property VerticalAlignment As VerticalAlignment
            Get
                If m_vAlign = VerticalAlignment.Default AndAlso ParentElement IsNot Nothing Then Return ParentElement.VerticalAlignment
                If m_vAlign = VerticalAlignment.Default AndAlso GridControl IsNot Nothing Then Return GridControl.VerticalAlignment
                Return m_vAlign
            End Get
            Set(ByVal value As VerticalAlignment)
                m_vAlign = value
                Invalidate()
            End Set
        End Property

        Public Property Trimming As StringTrimming
            Get
                If Not m_trimSet AndAlso ParentElement IsNot Nothing Then Return ParentElement.Trimming
                If Not m_trimSet AndAlso GridControl IsNot Nothing Then Return GridControl.Trimming
                Return m_trimming
            End Get
            Set(ByVal value As StringTrimming)
                m_trimming = value
                m_trimSet = True
                Invalidate()
            End Set
        End Property

        Public Property WordWrap As Boolean
            Get
                If Not m_wrapSet AndAlso ParentElement IsNot Nothing Then Return ParentElement.WordWrap
                If Not m_wrapSet AndAlso GridControl IsNot Nothing Then Return GridControl.WordWrap
                Return m_wordWrap
            End Get
            Set(ByVal value As Boolean)
                m_wordWrap = value
                m_wrapSet = True
                Invalidate()
            End Set
        End Property

        ''' <summary>Copies what was set on a template to a new instance.</summary>
        Protected Friend Overridable Sub CopyFrom(ByVal t As GridElement)
            m_back = t.m_back : m_fore = t.m_fore : m_font = t.m_font
            m_visible = t.m_visible : m_readOnly = t.m_readOnly : m_readOnlySet = t.m_readOnlySet
            m_hAlign = t.m_hAlign : m_vAlign = t.m_vAlign
            m_trimming = t.m_trimming : m_trimSet = t.m_trimSet
            m_wordWrap = t.m_wordWrap : m_wrapSet = t.m_wrapSet
            Tag = t.Tag
            MouseDownEvent = t.MouseDownEvent : MouseUpEvent = t.MouseUpEvent
            MouseMoveEvent = t.MouseMoveEvent : MouseEnterEvent = t.MouseEnterEvent
            MouseLeaveEvent = t.MouseLeaveEvent : ClickEvent = t.ClickEvent
            DoubleClickEvent = t.DoubleClickEvent
        End Sub

        Friend Sub RaiseMouseDown(ByVal e As MouseEventArgs, Optional ByVal sender As Object = Nothing)
            RaiseEvent MouseDown(If(sender, Me), e)
        End Sub
        Friend Sub RaiseMouseUp(ByVal e As MouseEventArgs, Optional ByVal sender As Object = Nothing)
            RaiseEvent MouseUp(If(sender, Me), e)
        End Sub
        Friend Sub RaiseMouseMove(ByVal e As MouseEventArgs, Optional ByVal sender As Object = Nothing)
            RaiseEvent MouseMove(If(sender, Me), e)
        End Sub
        Friend Sub RaiseMouseEnter()
            RaiseEvent MouseEnter(Me, EventArgs.Empty)
        End Sub
        Friend Sub RaiseMouseLeave()
            RaiseEvent MouseLeave(Me, EventArgs.Empty)
        End Sub
        Friend Sub RaiseClick(Optional ByVal sender As Object = Nothing)
            RaiseEvent Click(If(sender, Me), EventArgs.Empty)
        End Sub
        Friend Sub RaiseDoubleClick(Optional ByVal sender As Object = Nothing)
            RaiseEvent DoubleClick(If(sender, Me), EventArgs.Empty)
        End Sub

        Protected Sub Invalidate()
            Dim g = GridControl
            If g IsNot Nothing Then g.Invalidate()
        End Sub

        Protected Sub OnLayoutChanged()
            Dim g = GridControl
            If g IsNot Nothing Then g.UpdateLayout()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
