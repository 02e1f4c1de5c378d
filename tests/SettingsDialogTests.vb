' The window tests share the display and My.Settings, so tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives frmSettings through its own controls and checks what reaches My.Settings, along with
''' SettingInfo key parsing and SettingInfoCollection lookups and writes.
''' </summary>
Public Class SettingsDialogTests

    Private Sub Choose(ByVal window As frmSettings, ByVal category As String)
        For t As Integer = 0 To window.ffbCategories.Controls.Count - 1
            ' Clicks the bar item whose caption matches, relying on the click to select it and
            ' rebuild the page. An unknown caption clicks nothing.
            If window.ffbCategories.GetItem(t).Text = category Then window.ffbCategories.GetItem(t).PerformClick()
        Next
    End Sub

    <Fact>
    Public Sub OkSavesEditedComValuesAndCancelKeepsTheOldOnes()
        ' Each value is picked to differ from the stored one (4800 if 9600 is saved, otherwise
        ' 9600), so the save is visible whatever an earlier run left behind.
        Dim baud As Integer = If(SettingsDialog.My.Settings.COM_BaudRate_1 = 9600, 4800, 9600)
        Dim parity As IO.Ports.Parity = If(SettingsDialog.My.Settings.COM_Parity_4 = IO.Ports.Parity.Even, IO.Ports.Parity.Odd, IO.Ports.Parity.Even)

        Dim window As New frmSettings
        window.Show()
        Choose(window, "COM")
        Assert.Equal(New String() {"PortName", "BaudRate", "DataBits", "StopBits", "Parity", "Handshake", "DtrEnable", "RtsEnable"},
                     window.pnlPage.Controls.OfType(Of Label)().Select(Function(l) l.Text).ToArray())
        ' Editors are found by TrueName, the Name that ShowCategory gives them.
        DirectCast(window.pnlPage.Controls("COM_BaudRate_1"), NumericUpDown).Value = baud
        DirectCast(window.pnlPage.Controls("COM_Parity_4"), ComboBox).SelectedItem = parity.ToString()
        Choose(window, "Misc")
        Choose(window, "COM")
        ' Leaving the page and returning rebuilds it, so the new NumericUpDown must show the
        ' edited value read back from the collection, compared as Decimal.
        Assert.Equal(CDec(baud), DirectCast(window.pnlPage.Controls("COM_BaudRate_1"), NumericUpDown).Value)
        window.cmdOK.PerformClick()
        Assert.Equal(baud, SettingsDialog.My.Settings.COM_BaudRate_1)
        Assert.Equal(parity, SettingsDialog.My.Settings.COM_Parity_4)

        window = New frmSettings
        window.Show()
        Choose(window, "COM")
        ' Edited and then cancelled, so the stored value must stay the one saved above.
        DirectCast(window.pnlPage.Controls("COM_BaudRate_1"), NumericUpDown).Value = baud + 1
        window.cmdCancel.PerformClick()
        Assert.Equal(baud, SettingsDialog.My.Settings.COM_BaudRate_1)
    End Sub

    <Fact>
    Public Sub LoadDataReadsTypeNameAndSortAndTrueNameRebuildsTheKey()
        Dim file As New SettingInfo
        file.LoadData("Misc___File___DB__Location_2")
        ' The key splits on "___" into category, type and name. A double underscore in the name
        ' becomes a space, and the trailing _2 is the sort index.
        Assert.Equal(New String() {"Misc", "File", "DB Location"}, New String() {file.Category, file.UserType, file.Name})
        Assert.Equal(2, file.SortIndex)
        Assert.Equal("Misc___File___DB__Location_2", file.TrueName)

        Dim plain As New SettingInfo
        plain.LoadData("COM_BaudRate_1")
        ' A key without "___" parts has no user type, but still reads the live setting value.
        Assert.Null(plain.UserType)
        Assert.Equal("COM_BaudRate_1", plain.TrueName)
        Assert.Equal(SettingsDialog.My.Settings.COM_BaudRate_1, plain.Value)

        ' Without a sort index the key ends at the name; a sub-category's dots turn back into "_".
        plain.SortIndex = -1
        plain.SetCategory(New String() {"COM", "Advanced"})
        Assert.Equal("COM_Advanced_BaudRate", plain.TrueName)
    End Sub

    Private Function NewInfo(ByVal category As String, ByVal name As String, ByVal sort As Integer) As SettingInfo
        Dim info As New SettingInfo
        info.SetCategory(category)
        info.Name = name
        info.SortIndex = sort
        Return info
    End Function

    <Fact>
    Public Sub TabCategoryTakesSubCategoriesInSortOrderAndWritesReachLaterLists()
        Dim list As New SettingInfoCollection
        ' The entries are added out of order and mixed with another category, so the expected
        ' lists prove both the sorting and the filtering.
        list.Add(NewInfo("COM", "C", 2))
        list.Add(NewInfo("COM.Advanced", "D", 3))
        list.Add(NewInfo("Misc", "X", 0))
        list.Add(NewInfo("COM", "A", 0))
        list.Add(NewInfo("COM", "B", 1))

        Assert.Equal(New String() {"A", "B", "C", "D"}, list.GetByTabCategory("COM").Select(Function(i) i.Name).ToArray())
        ' GetByCategory takes only the exact category, so D from COM.Advanced is left out.
        Assert.Equal(New String() {"A", "B", "C"}, list.GetByCategory("COM").Select(Function(i) i.Name).ToArray())
        ' COM_B_1 is B's TrueName (category, name, sort index), and the write shows in a list
        ' fetched afterwards.
        list.SetValueByTrueName("COM_B_1", 5)
        Assert.Equal(5, list.GetByTabCategory("COM")(1).Value)

        Dim cats As SettingCategoryCollection = list.GetCategories()
        Assert.Equal(3, cats.Count)
        ' IndexOf takes the main name and the sub-part with its leading dot, with Nothing meaning
        ' no sub-category.
        Assert.Equal(0, cats.IndexOf("COM", Nothing))
        Assert.Equal(1, cats.IndexOf("COM", ".Advanced"))
        Assert.Equal(2, cats.IndexOf("Misc", Nothing))
    End Sub

    <Fact>
    Public Sub SetEnumByTrueNameRefusesTextThatIsNoNameOfTheEnum()
        Dim parity As New SettingInfo
        parity.LoadData("COM_Parity_4")
        Dim list As New SettingInfoCollection
        list.Add(parity)

        list.SetEnumByTrueName("COM_Parity_4", "Mark")
        Assert.Equal(IO.Ports.Parity.Mark, parity.Value)
        ' "Sometimes" is not a Parity name, so it throws ArgumentException and the earlier Mark
        ' stays in place.
        Assert.Throws(Of ArgumentException)(Sub() list.SetEnumByTrueName("COM_Parity_4", "Sometimes"))
        Assert.Equal(IO.Ports.Parity.Mark, parity.Value)
    End Sub

End Class
