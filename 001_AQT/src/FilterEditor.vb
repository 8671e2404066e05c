' Grid combo-box editor that shows a custom picture for the "any value" filter entry. The
' constructor hooks the template control's QueryImage event. Because CreateControlMode is
' SingleInstance and CreateControl returns that same template, the hooked control is the one the
' grid uses.
Imports Xceed.Grid.Editors
Imports Xceed.Editors

Class FilterEditor
    Inherits ComboBoxEditor


    Public Sub New()
        AddHandler TemplateControl.QueryImage, AddressOf TemplateControl_QueryImage
    End Sub


    Public Property AnyImage() As Image
        Get
            Return m_anyImage
        End Get
        Set(ByVal value As Image)
            m_anyImage = value
        End Set
    End Property


    Protected Overrides ReadOnly Property CreateControlMode() As Xceed.Grid.CreateControlMode
        Get
            Return Xceed.Grid.CreateControlMode.SingleInstance
        End Get
    End Property
    Protected Overrides Function CreateControl() As Control
        Return TemplateControl
    End Function


    Private Sub TemplateControl_QueryImage(ByVal sender As Object, ByVal e As Xceed.Editors.QueryImageEventArgs)

        ' An image already supplied elsewhere takes priority and is left untouched.
        If (Not e.Image Is Nothing) Then Return

        Dim comboBox As WinComboBox = DirectCast(sender, WinComboBox)
        ' A selected value that is not a FilterKey becomes Nothing, which leaves the image
        ' unchanged.
        Dim key As FilterKey = DirectCast(IIf(TypeOf comboBox.SelectedValue Is FilterKey, comboBox.SelectedValue, Nothing), FilterKey)
        If (Not key Is Nothing AndAlso Not m_anyImage Is Nothing AndAlso _
            key.FilterKeyType = FilterKeyType.AnyValue) Then
            e.Image = m_anyImage
        End If

    End Sub 'TemplateControl_QueryImage


    Private m_anyImage As Image
End Class 'FilterEditor
