' The host's stand-in: its utility controls, which are not here.
Namespace LMUtilRes11
    Public Class LMPathBox
        Inherits TextBox
    End Class

    Public Module LMControls
        ' The host sets up a tab's controls here; the stand-in leaves them as they are.
        Public Sub LMInitControls(ByVal controls As Control.ControlCollection, ByVal kernel As LMHypKernelWrp11.CLMKernel)
        End Sub
    End Module
End Namespace
