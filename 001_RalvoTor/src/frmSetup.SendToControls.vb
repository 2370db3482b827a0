' Declares the form's send-to controls: a list with up and down buttons, and text boxes for a
' title, parameters and an executable path with a browse button, plus their labels.
Imports MG.RichTextBox
Imports System.Resources
Imports System.Convert


Partial Friend Class frmSetup
    Inherits System.Windows.Forms.Form

#Region " Form Designer Variables "
    ''' <summary>
    ''' WithEvents lets methods of this partial class handle these controls' events through Handles
    ''' clauses.
    ''' </summary>
    Public WithEvents cmdDown As System.Windows.Forms.Button
    Public WithEvents cmdUp As System.Windows.Forms.Button
    Public WithEvents lstSendTo As System.Windows.Forms.ListBox
    Public WithEvents txtTitle As System.Windows.Forms.TextBox
    Public WithEvents lblSendToItems As System.Windows.Forms.Label
    Public WithEvents lblSendToMenu As System.Windows.Forms.Label
    Public WithEvents txtParameters As System.Windows.Forms.TextBox
    Public WithEvents lblSendToParams As System.Windows.Forms.Label
    Public WithEvents cmdBrowse As System.Windows.Forms.Button
    Public WithEvents txtExePath As System.Windows.Forms.TextBox
    Public WithEvents lblSendToProg As System.Windows.Forms.Label
#End Region

End Class
