' The plug-in's IFrame object, as the tab reads and writes it.
Public Class OBJIFrame
    Public m_src As String
    Public m_backgroundColor As String
    Public m_scrolling As String
    Private m_presetName As String

    Public Sub New(ByVal presetName As String)
        m_presetName = presetName
    End Sub
    Public Function GetPresetName() As String
        Return m_presetName
    End Function
End Class
