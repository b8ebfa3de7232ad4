' Part of a Windows Forms form, declaring two toolbar dock areas and a property grid as WithEvents
' fields so that handlers can use Handles clauses.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Class Member Declarations "
    Friend WithEvents _dcPronounceable_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _dcPronounceable_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    ''' <summary>
    ''' A PropertyGrid shows and edits the properties of whatever object is assigned to its
    ''' SelectedObject.
    ''' </summary>
    Friend WithEvents pgvPronounceable As System.Windows.Forms.PropertyGrid
#End Region
End Class
