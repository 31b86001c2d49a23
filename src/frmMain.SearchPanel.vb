' Declares a Panel field that the other parts of the partial frmMain form class share.
Partial Public Class frmMain
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' WithEvents lets methods handle this panel's events with Handles clauses.
    ''' </summary>
    Public WithEvents pnlSearch As System.Windows.Forms.Panel
End Class
