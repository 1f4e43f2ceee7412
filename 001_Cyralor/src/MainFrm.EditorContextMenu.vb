' Adds the main form's editor context menu field to the shared partial form class.
Imports WeifenLuo.WinFormsUI.Docking
Imports ScintillaNET
Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.Web

Partial Public Class MainFrm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' WithEvents lets methods elsewhere in the partial class handle its events through Handles
    ''' clauses.
    ''' </summary>
    Public WithEvents Editor_Contextmenu As System.Windows.Forms.ContextMenu
#End Region
End Class
