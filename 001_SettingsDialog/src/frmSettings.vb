''' <summary>
''' Edits My.Settings: one bar item per main category, one label and editor per setting. Edits go
''' into the collection by TrueName; OK copies them all to My.Settings and saves.
''' </summary>
Public Class frmSettings

    ''' <summary>
    ''' Holds one SettingInfo per My.Settings property. Every editor writes into it, and only
    ''' cmdOK_Click copies it back to My.Settings, so Cancel throws edits away just by closing.
    ''' </summary>
    Private _Settings As New SettingInfoCollection
    ''' <summary>
    ''' Main category names in the order their bar items were added, so a bar index is also an index
    ''' into this list. ShowCategory relies on that match.
    ''' </summary>
    Private _Categories As New List(Of String)

    Private Sub frmSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' DeclaredOnly limits the scan to the settings declared on MySettings itself and leaves
        ' out the public properties it inherits.
        For Each prop As Reflection.PropertyInfo In GetType(My.MySettings).GetProperties(Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.DeclaredOnly)
            Dim info As New SettingInfo
            ' The property name is the key. From it the info takes its category, type, name and
            ' sort index, and it reads the current value.
            info.LoadData(prop.Name)
            _Settings.Add(info)
        Next

        Dim cats As SettingCategoryCollection = _Settings.GetCategories()
        For t As Integer = 0 To cats.Count - 1
            ' Several categories can share one main category, such as COM and COM.Advanced, so
            ' only the first of them makes a bar item.
            If _Categories.Contains(cats(t).MainCat) Then Continue For
            _Categories.Add(cats(t).MainCat)

            ' A category with no icon keeps FFItem's blank image.
            Dim item As New FFItem(cats(t).MainCat)
            Select Case cats(t).MainCat
                Case "Database" : item.Image = My.Resources.database
                Case "Colors" : item.Image = My.Resources.circles
                Case "Fonts" : item.Image = My.Resources.fonts
                Case "Misc" : item.Image = My.Resources.ClockFace
                Case "COM" : item.Image = My.Resources.rotary_phone
            End Select
            ffbCategories.Controls.Add(item)
        Next

        ' ShowCategory is also called directly, so the first page appears whether or not
        ' SetSelectedIndex raises SelectedIndexChanged. This step needs at least one category.
        ffbCategories.SetSelectedIndex(0)
        ShowCategory(0)
    End Sub

    Private Sub ffbCategories_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ffbCategories.SelectedIndexChanged
        ShowCategory(ffbCategories.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Rebuilds the page from the collection, so edits made on other pages show again.
    ''' </summary>
    Private Sub ShowCategory(ByVal index As Integer)
        pnlPage.Controls.Clear()
        ' Rows are 30 pixels apart, starting at y=8, and each label sits 4 pixels below its
        ' editor. For example, the third row puts its editor at y=68 and its label at y=72.
        Dim y As Integer = 8
        ' Yields the main category's settings and then its sub-categories, each in sort order. For
        ' COM this gives A, B, C and then D from COM.Advanced.
        For Each info As SettingInfo In _Settings.GetByTabCategory(_Categories(index))
            Dim lbl As New Label
            lbl.AutoSize = True
            lbl.Text = info.Name
            lbl.Location = New Point(12, y + 4)
            pnlPage.Controls.Add(lbl)

            Dim editor As Control = CreateEditor(info)
            ' Naming the editor by TrueName lets callers find it with Controls(TrueName).
            editor.Name = info.TrueName
            editor.Location = New Point(130, y)
            pnlPage.Controls.Add(editor)
            y += 30
        Next
    End Sub

    ''' <summary>
    ''' The returned lists may hold clones, so every editor writes through the collection.
    ''' </summary>
    Private Function CreateEditor(ByVal info As SettingInfo) As Control
        ' Every handler below captures this key, and each edit looks up its entry by this key at
        ' the moment it happens.
        Dim name As String = info.TrueName
        ' UserType is checked before the value's type, so a File or Folder setting gets a picker
        ' field instead of falling through to the plain text box.
        If info.UserType = "File" Then
            Dim file As New FileField
            file.Width = 220
            file.Text = info.Value
            ' Commits only on LostFocus, which comes once focus has left both the field's box and
            ' its button, not on each keystroke.
            AddHandler file.LostFocus, Sub() _Settings.SetValueByTrueName(name, file.Text)
            Return file
        ElseIf info.UserType = "Folder" Then
            Dim folder As New FolderField
            folder.Width = 220
            folder.Text = info.Value
            AddHandler folder.LostFocus, Sub() _Settings.SetValueByTrueName(name, folder.Text)
            Return folder
        ElseIf TypeOf info.Value Is [Enum] Then
            Dim list As New ComboBox
            list.DropDownStyle = ComboBoxStyle.DropDownList
            list.Items.AddRange([Enum].GetNames(info.Value.GetType()))
            list.SelectedItem = info.Value.ToString()
            ' The handler is attached after the initial selection, so filling the list writes
            ' nothing back. The list holds the enum's names, so SelectedItem is text, and
            ' SetEnumByTrueName parses it back.
            AddHandler list.SelectedIndexChanged, Sub() _Settings.SetEnumByTrueName(name, list.SelectedItem)
            Return list
        ElseIf TypeOf info.Value Is Boolean Then
            Dim check As New CheckBox
            check.Checked = info.Value
            AddHandler check.CheckedChanged, Sub() _Settings.SetValueByTrueName(name, check.Checked)
            Return check
        ElseIf TypeOf info.Value Is Integer Then
            Dim number As New NumericUpDown
            ' The full Integer range lets any stored value fit, because assigning a Value outside
            ' Minimum..Maximum throws.
            number.Minimum = Integer.MinValue
            number.Maximum = Integer.MaxValue
            number.Value = info.Value
            ' CInt turns the control's Decimal back into an Integer so the setting keeps its type.
            ' For example, 9600D is stored as 9600.
            AddHandler number.ValueChanged, Sub() _Settings.SetValueByTrueName(name, CInt(number.Value))
            Return number
        ElseIf TypeOf info.Value Is Date Then
            Dim picker As New DateTimePicker
            picker.Width = 220
            picker.Value = info.Value
            AddHandler picker.ValueChanged, Sub() _Settings.SetValueByTrueName(name, picker.Value)
            Return picker
        ElseIf TypeOf info.Value Is Color Then
            Dim colorButton As New Button
            colorButton.BackColor = info.Value
            AddHandler colorButton.Click, Sub()
                                              ' dlgColor is shared by all color buttons, so it
                                              ' starts from this button's color. The setting
                                              ' changes only when the dialog returns OK.
                                              dlgColor.Color = colorButton.BackColor
                                              If dlgColor.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                                              colorButton.BackColor = dlgColor.Color
                                              _Settings.SetValueByTrueName(name, dlgColor.Color)
                                          End Sub
            Return colorButton
        ElseIf TypeOf info.Value Is Font Then
            Dim fontButton As New Button
            fontButton.Width = 220
            ShowFont(fontButton, info.Value)
            AddHandler fontButton.Click, Sub()
                                             ' Same pattern as the color button: the shared
                                             ' dlgFont starts from this button's font, and only OK
                                             ' updates the button and the setting.
                                             dlgFont.Font = fontButton.Font
                                             If dlgFont.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                                             ShowFont(fontButton, dlgFont.Font)
                                             _Settings.SetValueByTrueName(name, dlgFont.Font)
                                         End Sub
            Return fontButton
        Else
            Dim box As New TextBox
            box.Width = 220
            box.Text = info.Value
            ' Any other type is shown as text and written back as the box's text on every change.
            AddHandler box.TextChanged, Sub() _Settings.SetValueByTrueName(name, box.Text)
            Return box
        End If
    End Function

    Private Sub ShowFont(ByVal fontButton As Button, ByVal value As Font)
        fontButton.Font = value
        ' For example, a 9pt Arial font gives "Arial, 9pt".
        fontButton.Text = value.Name & ", " & value.SizeInPoints & "pt"
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Every value is assigned before the one save: under Mono, Save writes settings that were
        ' never assigned as empty.
        For Each info As SettingInfo In _Settings
            ' TrueName rebuilds the property name that LoadData read, so the indexer reaches the
            ' same setting.
            My.Settings(info.TrueName) = info.Value
        Next
        My.Settings.Save()
        Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Closing without copying leaves My.Settings exactly as it was saved before.
        Close()
    End Sub

End Class
