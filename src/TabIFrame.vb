' A Windows Forms user control that edits an inline frame object's source, background colour and
' scrolling mode. The constructor takes the kernel from the object wrapper and splits the
' application language. Init fills the controls once, and Reset swaps in a new frame object and
' wrapper and fills them again. Each edit pushes an undo snapshot, writes the field on the frame
' object, then asks the kernel to reflect the change by object name.
Imports LMUtilRes11
Imports LMHypKernelWrp11
Imports LMWebCreatorKernelRes11
Public Class TabIFrame

    Public m_objwrp As CLMObject
    Public m_IFrame As OBJIFrame
    Public m_kernel As CLMKernel
    Public lang As String
    Public slang As String
    ''' <summary>
    ''' Stays False while FillIFrameTab sets the controls, so the colour and scrolling handlers
    ''' ignore those changes and record no undo step.
    ''' </summary>
    Private m_blnInitDone As Boolean = False
    Dim ResMan As New System.Resources.ResourceManager("LMIFrame.strings", Me.GetType().Assembly)


    Public Sub New(ByVal objmanage As OBJIFrame, ByVal obj As CLMObject)
        m_IFrame = objmanage
        m_objwrp = obj
        m_objwrp.GetKernel(m_kernel)
        Dim strtmp() As String
        Dim str As String
        m_kernel.GetAppliactionLanguage(str)
        ' The language is split on a dash, so "fr-FR" gives lang "fr" and slang "FR".
        strtmp = str.Split("-")
        lang = strtmp(0)
        slang = strtmp(1)
        InitializeComponent()
        ' The name panel is shown only in the jQuery Mobile version.
        If Not m_kernel.isjQueryMobileVersion() Then
            Me.PanelName.Visible = False
        End If
        LMInitControls(Controls, m_kernel)

    End Sub

    Public Sub Init()
        ' Programmeur, placez ici le code d'initialisation de l'UC après la création.
        If m_blnInitDone Then Return
        UcManageNameAndAlt1.Init(m_kernel, m_objwrp, m_IFrame.GetPresetName())
        FillIFrameTab()
        m_blnInitDone = True
    End Sub
    Public Sub Reset(ByVal objmanage As OBJIFrame, ByVal obj As CLMObject)
        ' Clearing the flag lets Init, which otherwise returns early, reload the controls from the
        ' new object.
        m_blnInitDone = False
        m_IFrame = objmanage
        m_objwrp = obj
        Init()
    End Sub
    Private Sub FillIFrameTab()
        txtSrc.Text = m_IFrame.m_src

        UcLibColorBackground.Init(m_kernel)
        UcLibColorBackground.Couleur = m_IFrame.m_backgroundColor
        ' Index order must match ComboSrolling_SelectedIndexChanged; any other value leaves the
        ' current selection as it is.
        Select Case m_IFrame.m_scrolling
            Case "yes"
                ComboSrolling.SelectedIndex = 0
            Case "no"
                ComboSrolling.SelectedIndex = 1
            Case "auto"
                ComboSrolling.SelectedIndex = 2
        End Select
    End Sub

    Private Sub UcLibColorBackground_SettingChanged() Handles UcLibColorBackground.SettingChanged
        If m_blnInitDone = False Then Return
        ' The snapshot is taken before the colour is written, so undo restores the previous
        ' colour.
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_IFrame.m_backgroundColor = UcLibColorBackground.Couleur
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub

    Private Sub butPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPage.Click

        Dim FormPageChooser As New FormPageChooser(m_kernel)
        FormPageChooser.PageName = txtSrc.Text
        FormPageChooser.ShowDialog(Application.OpenForms(0))
        If FormPageChooser.DialogResult = Windows.Forms.DialogResult.OK Then
            txtSrc.Text = FormPageChooser.PageName
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_IFrame.m_src = txtSrc.Text
            m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        End If
        FormPageChooser.Dispose()

    End Sub

    Private Sub butUrl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butUrl.Click
        Dim FormURL = New FormURL(m_kernel)
        ' The URL box is prefilled only when the current source contains no backslash.
        If txtSrc.Text.IndexOf("\") = -1 Then
            FormURL.txtURL.Text = txtSrc.Text
        End If
        FormURL.ShowDialog(Application.OpenForms(0))
        If FormURL.DialogResult = Windows.Forms.DialogResult.OK Then
            txtSrc.Text = FormURL.txtURL.Text
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_IFrame.m_src = txtSrc.Text
            m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        End If
        FormURL.Dispose()
    End Sub

    Private Sub ComboSrolling_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboSrolling.SelectedIndexChanged
        If m_blnInitDone = False Then Return
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        ' An index outside 0 to 2 leaves m_scrolling unchanged but still pushes an undo step and
        ' reflects a change.
        Select Case ComboSrolling.SelectedIndex
            Case 0
                m_IFrame.m_scrolling = "yes"
            Case 1
                m_IFrame.m_scrolling = "no"
            Case 2
                m_IFrame.m_scrolling = "auto"
        End Select
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub
End Class
