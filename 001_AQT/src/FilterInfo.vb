Imports Xceed.Grid
Imports Xceed.Grid.Viewers

''' <summary>
''' Pairs a FilterKey with the text and image shown for it in the filter drop-down list. The key is
''' required, but the display text and image may be Nothing.
''' </summary>
Friend Class FilterInfo

    ''' <summary>
    ''' Initializes a new instance of the FilterInfo class based on the 
    ''' specified FilterKey and source Cell objects.
    ''' </summary>
    ''' <param name="filterKey">A FilterKey structure which defines the filtering criteria for the column.</param>
    ''' <param name="cell">A Cell object used to generate a displayable representation of the filtering criteria.</param>
    Public Sub New(ByVal filterKey As FilterKey, ByVal cell As Cell)
        ' The key must not be Nothing because Value and FilterInfoComparer read it without
        ' checking.
        If filterKey Is Nothing Then Throw New ArgumentNullException("filterKey")
        m_filterKey = filterKey

        ' Use the display text and image from the cell.
        m_displayText = cell.GetDisplayText()
        Dim viewer As CellViewerManager = cell.CellViewerManager
        ' If the cell has no viewer manager, the image stays Nothing.
        If (Not viewer Is Nothing) Then m_image = viewer.GetImage(cell.Value)

    End Sub 'New


    ''' <summary>
    ''' Initializes a new instance of the FilterInfo class based on the 
    ''' specified FilterKey and display data.
    ''' </summary>
    ''' <param name="filterKey">A FilterKey structure which defines the filtering criteria for the column.</param>
    ''' <param name="filterDisplayText">A string to displayed in the automatic filter drop-down control's list.</param>
    ''' <param name="filterImage">An image to displayed in the automatic filter drop-down control's list.</param>
    Public Sub New(ByVal filterKey As FilterKey, ByVal filterDisplayText As String, ByVal filterImage As Image)
        If filterKey Is Nothing Then Throw New ArgumentNullException("filterKey")
        m_filterKey = filterKey
        m_displayText = filterDisplayText
        m_image = filterImage
    End Sub 'New


    ''' <summary>
    ''' Gets the FilterKey object which represents the filtering criteria cached 
    ''' by a FilterInfo object.
    ''' </summary>
    Public ReadOnly Property Key() As FilterKey
        Get
            Return m_filterKey
        End Get
    End Property 'Key


    ''' <summary>
    ''' Gets the filtering value cached by a FilterInfo object.
    ''' </summary>
    Public ReadOnly Property Value() As Object
        Get
            ' Reads through the key, which is fixed when the object is created, so this value
            ' never changes for an instance.
            Return m_filterKey.Value
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the string to be displayed in the automatic filter drop-down 
    ''' control's virtual list.
    ''' </summary>
    Public Property DisplayText() As String
        Get
            Return m_displayText
        End Get
        Set(ByVal value As String)
            ' FilterInfoComparer sorts ordinary entries by this text, so changing it can change
            ' where the entry appears in the list.
            m_displayText = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the image to be displayed in the drop-down control's to the left 
    ''' of the string specified by the DisplayText property.
    ''' </summary>
    Public Property Image() As Image
        Get
            Return m_image
        End Get
        Set(ByVal value As Image)
            m_image = value
        End Set
    End Property

    Private m_filterKey As FilterKey
    Private m_displayText As String
    Private m_image As Image
End Class
