''' <summary>
''' Where and how the preview window opens; PrintReport copies these onto frmPrint.
''' </summary>
Public Class WindowProperties
    Property Text As String = ""
    Property Left As Integer
    Property Top As Integer
    Property Width As Integer = 800
    Property Height As Integer = 600
    Property MaximizeBox As Boolean = True
    Property MinimizeBox As Boolean = True
    Property ControlBox As Boolean = True
    Property BorderStyle As FormBorderStyle = FormBorderStyle.Sizable
End Class
