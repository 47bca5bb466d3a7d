''' <summary>
''' Draws the main menu; Form1_Load hands NORTEMEXMenu to it.
''' </summary>
Public Class clsMenuRenderer
    Inherits ToolStripProfessionalRenderer
End Class
