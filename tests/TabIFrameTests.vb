' Each test opens the tab as the example does: New TabIFrame(iframe, obj), then Init, in an open window.
Public Class TabIFrameTests
    Implements IDisposable
    ''' <summary>
    ''' The first test expects the tab to split this language into lang "fr" and slang "FR".
    ''' </summary>
    Private kernel As New CLMKernel With {.Language = "fr-FR"}
    ''' <summary>
    ''' Collects every object name the kernel raises, so AssertChanged can check events alongside
    ''' undo entries.
    ''' </summary>
    Private changes As New List(Of String)
    ''' <summary>
    ''' "no" is the middle scrolling choice, so the tab should open with ComboSrolling index 1.
    ''' </summary>
    Private iframe As New OBJIFrame("IFrame") With {.m_src = "index.html", .m_backgroundColor = "GlobalColor2", .m_scrolling = "no"}
    Private obj As New CLMObject With {.objectname = "IFrame1", .Kernel = kernel}
    Private window As New Form
    Private tab As TabIFrame

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts with empty lists and a fresh
    ''' tab.
    ''' </summary>
    Public Sub New()
        kernel.PageNames.AddRange({"index.html", "contact.html"})
        kernel.ColorNames.AddRange({"GlobalColor1", "GlobalColor2", "GlobalColor3"})
        ' ReflectPropertyChange raises PropertyChanged, so each change the tab reports adds one
        ' name here.
        AddHandler kernel.PropertyChanged, Sub(name As String) changes.Add(name)
        tab = New TabIFrame(iframe, obj)
        tab.Init()
        window.Controls.Add(tab)
        window.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        window.Dispose()
    End Sub

    ' Clicks the button, and answers the modal dialog that it opens.
    Private Sub Answer(Of T As Form)(ByVal button As Button, ByVal answer As Action(Of T))
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                Dim dialog = Application.OpenForms.OfType(Of T).FirstOrDefault()
                If dialog Is Nothing Then Return
                timer.Stop()
                answer(dialog)
            End Sub
        timer.Start()
        button.PerformClick()
        timer.Dispose()
    End Sub

    ''' <summary>
    ''' Requires exactly count undo entries and count names, all "IFrame1", so any change reported
    ''' for another object fails it.
    ''' </summary>
    Private Sub AssertChanged(ByVal count As Integer)
        Assert.Equal(count, kernel.UndoEntries.Count)
        Assert.Equal(Enumerable.Repeat("IFrame1", count), changes)
    End Sub

    <Fact>
    Public Sub OpenShowsTheObjectWithoutUndo()
        Assert.Equal(("fr", "FR"), (tab.lang, tab.slang))
        Assert.Equal("index.html", tab.txtSrc.Text)
        Assert.Equal("GlobalColor2", tab.UcLibColorBackground.Couleur)
        ' Index 1 is "no", matching the m_scrolling given in the constructor.
        Assert.Equal(1, tab.ComboSrolling.SelectedIndex)
        Assert.False(tab.PanelName.Visible)
        AssertChanged(0)

        ' The flag is set before this second tab is built, so only the new tab sees the mobile
        ' edition.
        kernel.MobileVersion = True
        Dim mobile As New TabIFrame(iframe, obj)
        mobile.Init()
        window.Controls.Add(mobile)
        Assert.True(mobile.PanelName.Visible)
        Assert.Equal("IFrame1", mobile.UcManageNameAndAlt1.txtName.Text)
    End Sub

    <Fact>
    Public Sub ScrollingMapsEachChoice()
        ' The values are listed in combo order, so index 0 gives "yes", 1 gives "no" and 2 gives
        ' "auto".
        Dim values = {"yes", "no", "auto"}
        For index = 0 To 2
            tab.ComboSrolling.SelectedIndex = index
            Assert.Equal(values(index), iframe.m_scrolling)
        Next
        ' Each of the three selections counts as one change, giving one undo entry and one event
        ' each.
        AssertChanged(3)

        ' An unknown scrolling value such as "sometimes" makes the tab show index 2, "auto".
        tab.Reset(New OBJIFrame("IFrame") With {.m_scrolling = "sometimes"}, obj)
        Assert.Equal(2, tab.ComboSrolling.SelectedIndex)
    End Sub

    <Fact>
    Public Sub BackgroundColourReachesTheObject()
        ' Setting Text selects the matching item, which raises SelectedIndexChanged before the
        ' stub updates m_last. One SettingChanged therefore reaches the tab, and AssertChanged(1)
        ' holds.
        tab.UcLibColorBackground.Couleur = "GlobalColor3"
        Assert.Equal("GlobalColor3", iframe.m_backgroundColor)
        AssertChanged(1)
    End Sub

    <Fact>
    Public Sub PageChosenBecomesTheSource()
        Dim shown As String = Nothing
        ' Cancel leaves m_src as it was and records nothing.
        Answer(Of FormPageChooser)(tab.butPage, Sub(d) d.DialogResult = DialogResult.Cancel)
        Assert.Equal("index.html", iframe.m_src)
        AssertChanged(0)

        Answer(Of FormPageChooser)(tab.butPage,
            Sub(d)
                ' Captures the page the chooser opens on, which is the current source.
                shown = d.PageName
                d.PageName = "contact.html"
                d.DialogResult = DialogResult.OK
            End Sub)
        Assert.Equal("index.html", shown)
        Assert.Equal("contact.html", iframe.m_src)
        Assert.Equal("contact.html", tab.txtSrc.Text)
        AssertChanged(1)
    End Sub

    <Fact>
    Public Sub UrlTypedBecomesTheSource()
        Dim shown As String = Nothing
        Answer(Of FormURL)(tab.butUrl,
            Sub(d)
                shown = d.txtURL.Text
                d.txtURL.Text = "https://example.org/"
                d.DialogResult = DialogResult.OK
            End Sub)
        Assert.Equal("index.html", shown)
        Assert.Equal("https://example.org/", iframe.m_src)
        Assert.Equal("https://example.org/", tab.txtSrc.Text)
        AssertChanged(1)

        ' With a backslash path in the box, the URL dialog opens empty, unlike the first call,
        ' which opened on index.html.
        tab.txtSrc.Text = "pages\old.html"
        Answer(Of FormURL)(tab.butUrl,
            Sub(d)
                shown = d.txtURL.Text
                d.DialogResult = DialogResult.Cancel
            End Sub)
        Assert.Equal("", shown)
    End Sub

    <Fact>
    Public Sub ResetEditsTheOtherObject()
        Dim other As New OBJIFrame("IFrame") With {.m_src = "https://example.com/", .m_backgroundColor = "#FF8800", .m_scrolling = "yes"}
        Dim otherObj As New CLMObject With {.objectname = "IFrame2", .Kernel = kernel}
        ' Reset loads the other pair without recording a change.
        tab.Reset(other, otherObj)
        Assert.Equal("https://example.com/", tab.txtSrc.Text)
        Assert.Equal("#FF8800", tab.UcLibColorBackground.Couleur)
        Assert.Equal(0, tab.ComboSrolling.SelectedIndex)
        AssertChanged(0)

        ' The edit goes only to the object passed to Reset, so the name raised is "IFrame2".
        ' AssertChanged would fail here because it expects "IFrame1".
        tab.ComboSrolling.SelectedIndex = 2
        Assert.Equal("auto", other.m_scrolling)
        Assert.Equal("no", iframe.m_scrolling)
        Assert.Equal({"IFrame2"}, changes)
    End Sub
End Class
