''' <summary>
''' A composite control that pairs a combo box with a button which opens the same ListBox instance
''' in a PopupControl.Popup sized to the combo's width. Child combo and list events are re-raised as
''' this control's own events. The list's last selected index is cached whenever it changes and
''' reapplied each time the popup opens. When the list loses focus, it raises
''' ListBoxSelectionCompleted and moves the list back into this control just below the combo, where
''' the control's height hides it.
''' </summary>
Public Class ComboListBox
    
    Private _popup As PopupControl.Popup
    ''' <summary>
    ''' Holds the list box's last selected index; -1 means no selection, which is also what gets
    ''' reapplied if nothing was ever picked.
    ''' </summary>
    Private _lstListBoxSelectedIndex As Integer = -1

#Region "Events"

    Public Event ShowListBox(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event ComboBoxSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event ComboBoxSelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event ListBoxSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event ListBoxSelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event ComboBoxTextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event ListBoxSelectionCompleted(ByVal sender As Object, ByVal e As System.EventArgs)

#End Region

#Region "Properties"

    Private _comboBox As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' The getter returns the live designer child, not _comboBox, so it reflects whatever control
    ''' the setter last installed.
    ''' </summary>
    Public Property ComboBox() As System.Windows.Forms.ComboBox
        Get
            Return cboComboBox
        End Get
        Set(ByVal value As System.Windows.Forms.ComboBox)
            _comboBox = value
            cboComboBox = value
        End Set
    End Property

    Private _listBox As System.Windows.Forms.ListBox
    Public Property ListBox() As System.Windows.Forms.ListBox
        Get
            Return lstListBox
        End Get
        Set(ByVal value As System.Windows.Forms.ListBox)
            _listBox = value
            lstListBox = value
        End Set
    End Property

    Private _buttonVisible As Boolean
    Public Property ButtonVisible() As Boolean
        Get
            Return _buttonVisible
        End Get
        Set(ByVal value As Boolean)
            _buttonVisible = value
            btnShowListBox.Visible = value
            ' Re-running the layout lets the combo take up or give back the button's width as soon
            ' as visibility changes.
            ResizeControls(Nothing, Nothing)
        End Set
    End Property

    Private _buttonText As String
    Public Property ButtonText() As String
        Get
            Return _buttonText
        End Get
        Set(ByVal value As String)
            _buttonText = value
            btnShowListBox.Text = value
            ResizeControls(Nothing, Nothing)
        End Set
    End Property

    Private _buttonImage As System.Drawing.Image
    Public Property ButtonImage() As System.Drawing.Image
        Get
            Return _buttonImage
        End Get
        Set(ByVal value As System.Drawing.Image)
            _buttonImage = value
            ' This setter does not re-run ResizeControls, so the button shrinks to fit the image
            ' only on the next resize, font, text or visibility change.
            btnShowListBox.Image = value
        End Set
    End Property

    Private _buttonEnabled As Boolean
    Public Property ButtonEnabled() As Boolean
        Get
            Return _buttonEnabled
        End Get
        Set(ByVal value As Boolean)
            _buttonEnabled = value
            btnShowListBox.Enabled = value
        End Set
    End Property

    Private _comboBoxDataSource As System.Collections.IEnumerable
    Public Property ComboBoxDataSource() As System.Collections.IEnumerable
        Get
            Return _comboBoxDataSource
        End Get
        Set(ByVal value As System.Collections.IEnumerable)
            _comboBoxDataSource = value
            Me.cboComboBox.DataSource = value
        End Set
    End Property

    Private _listBoxDataSource As System.Collections.IEnumerable
    Public Property ListBoxDataSource() As System.Collections.IEnumerable
        Get
            Return _listBoxDataSource
        End Get
        Set(ByVal value As System.Collections.IEnumerable)
            _listBoxDataSource = value
            Me.lstListBox.DataSource = value
        End Set
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' The control's height follows the combo's, and the combo's width is whatever the button
    ''' leaves over. A button with an image is narrowed to the image width plus 10 only when the
    ''' image plus 6 fits. For example, a 16-pixel image on a 75-pixel button gives 22 &lt;= 75, so
    ''' the button becomes 26 wide. Repeat calls keep it at 26 because 22 &lt;= 26 still holds. A
    ''' 24-pixel image on a 26-pixel button fails the test (30 &gt; 26) and is left alone.
    ''' </summary>
    Private Sub ResizeControls(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Height = Me.cboComboBox.Height
        If Me.btnShowListBox.Visible Then
            If Me.btnShowListBox.Image IsNot Nothing Then
                If (Me.btnShowListBox.Image.Width + 6) <= Me.btnShowListBox.Width Then
                    Me.btnShowListBox.AutoSize = False
                    Me.btnShowListBox.Width = Me.btnShowListBox.Image.Width + 10
                End If
            End If
            Me.cboComboBox.Width = Me.Width - Me.btnShowListBox.Width
        Else
            Me.cboComboBox.Width = Me.Width
        End If
    End Sub

#End Region

#Region "Event Handlers"

    Private Sub ComboListBox_FontChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.FontChanged
        ' The font is pushed to both children before layout because the combo's height, and
        ' therefore this control's height, depends on it.
        Me.cboComboBox.Font = Me.Font
        Me.lstListBox.Font = Me.Font
        ResizeControls(sender, e)
    End Sub

    Private Sub ComboListBox_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ResizeControls(sender, e)
    End Sub

    Private Sub btnShowListBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShowListBox.Click
        ' Restoring the cached index first means handlers of ShowListBox see the previous
        ' selection and may change the list before the popup appears.
        Me.lstListBox.SelectedIndex = _lstListBoxSelectedIndex
        RaiseEvent ShowListBox(sender, e)
        ' A new Popup is built on every click, with its width matched to the combo and anchored
        ' under it.
        _popup = New PopupControl.Popup(Me.lstListBox)
        _popup.Width = cboComboBox.Width
        _popup.Show(Me.cboComboBox)
    End Sub

    Private Sub cboComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboComboBox.SelectedIndexChanged
        RaiseEvent ComboBoxSelectedIndexChanged(sender, e)
    End Sub

    Private Sub cboComboBox_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboComboBox.SelectedValueChanged
        RaiseEvent ComboBoxSelectedValueChanged(sender, e)
    End Sub

    Private Sub cboComboBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboComboBox.TextChanged
        RaiseEvent ComboBoxTextChanged(sender, e)
    End Sub

    Private Sub lstListBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstListBox.Click
        ' This relies on _popup having been created by an earlier button click.
        _popup.Close()
    End Sub

    Private Sub lstListBox_DataSourceChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstListBox.DataSourceChanged
        If Me.lstListBox.DataSource Is Nothing Then
            ' When the binding is removed, the leftover items are emptied as well.
            Me.lstListBox.Items.Clear()
        End If
    End Sub

    Private Sub lstListBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstListBox.LostFocus
        RaiseEvent ListBoxSelectionCompleted(sender, e)
        ' Re-adding the list takes it back from the popup host. Placing it at the combo's height
        ' puts it just below the combo, outside this control's height.
        Me.Controls.Add(Me.lstListBox)
        Me.lstListBox.Top = Me.cboComboBox.Height
    End Sub

    Private Sub lstListBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstListBox.SelectedIndexChanged
        ' This caches the index so the next popup opens on the same item.
        _lstListBoxSelectedIndex = Me.lstListBox.SelectedIndex
        RaiseEvent ListBoxSelectedIndexChanged(sender, e)
    End Sub

    Private Sub lstListBox_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstListBox.SelectedValueChanged
        RaiseEvent ListBoxSelectedValueChanged(sender, e)
    End Sub

    Public Sub New()
        InitializeComponent()
        ' The defaults go through the properties so the button itself receives the text and
        ' enabled state, not just the backing fields.
        Me.ButtonText = "..."
        Me.ButtonEnabled = True
        lstListBox.Font = Font
    End Sub

#End Region

End Class
