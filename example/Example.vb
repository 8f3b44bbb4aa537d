' Does the host's part: a kernel, two IFrame objects, and the tab in a window. "mobile" starts the jQuery Mobile edition.
Module Example
    Sub Main(ByVal args As String())
        ' MobileVersion is true only when one argument is exactly "mobile", because Contains
        ' compares whole strings. The tests expect the tab to split "fr-FR" into "fr" and "FR".
        Dim kernel As New CLMKernel With {.Language = "fr-FR", .MobileVersion = args.Contains("mobile")}
        kernel.PageNames.AddRange({"index.html", "contact.html", "news.html"})
        kernel.ColorNames.AddRange({"GlobalColor1", "GlobalColor2", "GlobalColor3", "GlobalColor4"})
        Dim names = {"IFrame1", "IFrame2"}
        ' Each objectname equals the entry at the same position in names, so the handler below can
        ' find its IFrame.
        Dim objs = {New CLMObject With {.objectname = names(0), .Kernel = kernel}, New CLMObject With {.objectname = names(1), .Kernel = kernel}}
        Dim iframes = {New OBJIFrame("IFrame") With {.m_src = "index.html", .m_backgroundColor = "GlobalColor2", .m_scrolling = "auto"},
                       New OBJIFrame("IFrame") With {.m_src = "https://example.com/", .m_backgroundColor = "#FF8800", .m_scrolling = "yes"}}
        ' The kernel raises the name of the object passed to ReflectPropertyChange, and
        ' Array.IndexOf maps it back to the IFrame at the same index. This relies on names and
        ' iframes being in the same order.
        AddHandler kernel.PropertyChanged,
            Sub(name As String)
                Dim iframe = iframes(Array.IndexOf(names, name))
                Console.WriteLine("{0}: src={1} background={2} scrolling={3} undo={4}", name, iframe.m_src, iframe.m_backgroundColor, iframe.m_scrolling, kernel.UndoEntries.Count)
            End Sub

        ' The tab opens on the first pair, and Init must follow construction, as in the tests.
        Dim tab As New TabIFrame(iframes(0), objs(0)) With {.Dock = DockStyle.Fill}
        tab.Init()
        Dim chooser As New ComboBox With {.Dock = DockStyle.Top, .DropDownStyle = ComboBoxStyle.DropDownList}
        chooser.Items.AddRange(names)
        chooser.SelectedIndex = 0
        ' The chooser's index selects both the IFrame and its object, so objs, iframes and names
        ' must stay aligned.
        AddHandler chooser.SelectedIndexChanged, Sub() tab.Reset(iframes(chooser.SelectedIndex), objs(chooser.SelectedIndex))
        Dim window As New Form With {.Text = "IFrame", .Size = New Drawing.Size(520, 220)}
        window.Controls.Add(tab)
        ' WinForms docks controls in reverse z-order, so the chooser, added last, takes the top
        ' strip before the Fill tab claims the rest.
        window.Controls.Add(chooser)
        Application.Run(window)
    End Sub
End Module
