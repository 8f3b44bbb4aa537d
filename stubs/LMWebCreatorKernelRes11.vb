' The host's stand-in: its shared controls and dialogs, which are not here.
Imports LMHypKernelWrp11
Namespace LMWebCreatorKernelRes11
    Public Class UCLibColorCombo
        Inherits UserControl
        Public Event SettingChanged()
        Public Property CheckBoxTrans As Boolean
        Public Property ComboOffsetX As Integer
        Public Property HideTrans As Boolean
        Public Property LabelOffsetX As Integer
        Public Property NoPalette As Boolean
        Private WithEvents Combo As New ComboBox With {.Dock = DockStyle.Fill}
        Private m_last As String

        Public Sub New()
            Controls.Add(Combo)
        End Sub
        Public Sub Init(ByVal kernel As CLMKernel)
            Combo.Items.Clear()
            Combo.Items.AddRange(kernel.ColorNames.ToArray())
        End Sub
        Public Property Couleur As String
            Get
                Return Combo.Text
            End Get
            Set(ByVal value As String)
                Combo.Text = value
                m_last = Combo.Text
            End Set
        End Property
        ' Raised once for a colour picked from the list, or typed and left.
        Private Sub Combo_Changed() Handles Combo.SelectedIndexChanged, Combo.Validated
            If Combo.Text = m_last Then Return
            m_last = Combo.Text
            RaiseEvent SettingChanged()
        End Sub
    End Class

    Public Class UCManageNameAndAlt
        Inherits UserControl
        Public txtName As New TextBox With {.Dock = DockStyle.Fill}
        Public lblPreset As New Label With {.Dock = DockStyle.Right, .AutoSize = True}

        Public Sub New()
            Controls.Add(txtName)
            Controls.Add(lblPreset)
        End Sub
        Public Sub Init(ByVal kernel As CLMKernel, ByVal obj As CLMObject, ByVal presetName As String)
            txtName.Text = obj.objectname
            lblPreset.Text = presetName
        End Sub
    End Class

    Public Class FormPageChooser
        Inherits Form
        Private lstPages As New ListBox With {.Dock = DockStyle.Fill}

        Public Sub New(ByVal kernel As CLMKernel)
            lstPages.Items.AddRange(kernel.PageNames.ToArray())
            Controls.Add(lstPages)
            AddOkCancel(Me)
        End Sub
        Public Property PageName As String
            Get
                Return lstPages.Text
            End Get
            Set(ByVal value As String)
                lstPages.SelectedItem = value
            End Set
        End Property
    End Class

    Public Class FormURL
        Inherits Form
        Public txtURL As New TextBox With {.Dock = DockStyle.Top}

        Public Sub New(ByVal kernel As CLMKernel)
            Controls.Add(txtURL)
            AddOkCancel(Me)
        End Sub
    End Class

    Friend Module Dialogs
        Sub AddOkCancel(ByVal form As Form)
            Dim bar As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 32, .FlowDirection = FlowDirection.RightToLeft}
            Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
            Dim cancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
            bar.Controls.Add(cancel)
            bar.Controls.Add(ok)
            form.Controls.Add(bar)
            form.AcceptButton = ok
            form.CancelButton = cancel
        End Sub
    End Module
End Namespace
