#Region "Imports"

Imports vb = Microsoft.VisualBasic
Imports System.Data.SqlTypes

#End Region ' Imports

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "MediaFile ToolBar"
#End Region ' MediaFile ToolBar

#Region "disk menu"
#End Region ' disk menu

#Region "Markers Toolbar elements"
#End Region

#Region "tabMarkers"

#Region "tabMarkers show"
#End Region

#Region "tabMarkers modify"
#End Region

#End Region
End Class
