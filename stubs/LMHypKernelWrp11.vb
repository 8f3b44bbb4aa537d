' The host's stand-in: its kernel, which is not here. It holds what the example or a test gives it.
Namespace LMHypKernelWrp11
    Public Class CLMKernel
        Public Language As String
        Public MobileVersion As Boolean
        Public PageNames As New List(Of String)
        Public ColorNames As New List(Of String)
        Public UndoEntries As New List(Of CLMObject)
        Public Event PropertyChanged(ByVal objectName As String)

        Public Sub GetAppliactionLanguage(ByRef language As String)
            language = Me.Language
        End Sub
        Public Function isjQueryMobileVersion() As Boolean
            Return MobileVersion
        End Function
        Public Sub PushUndoModifyObject(ByVal obj As CLMObject, ByVal b As Boolean)
            UndoEntries.Add(obj)
        End Sub
        Public Sub ReflectPropertyChange(ByVal objectName As String)
            RaiseEvent PropertyChanged(objectName)
        End Sub
    End Class

    ' The host's wrapper of one object on a page.
    Public Class CLMObject
        Public objectname As String
        Public Kernel As CLMKernel
        Public Sub GetKernel(ByRef kernel As CLMKernel)
            kernel = Me.Kernel
        End Sub
    End Class
End Namespace
