' Builds the heat transfer control by running the designer setup and attaching change handlers
' while the isInitialising flag is raised, and frees the designer's components when disposed.
#Region "Imports"
Imports SysCAD.Protocol
Imports System.Drawing
Imports System.ComponentModel
Imports System.Windows.Forms
Imports SourceGrid2
Imports SysCAD.Databases

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Documents.Excel
Imports Infragistics.Win.UltraWinListView
Imports Infragistics.Win.UltraWinTabs
Imports Infragistics.Win.UltraWinToolbars

Imports CrystallizerGrid



Imports VB = Microsoft.VisualBasic
#End Region

Partial Friend Class ctlHeatTransfer
    Inherits ctlABSForm
#Region " Windows Form Designer generated code "

#End Region


#Region " Variable Declaration "
    Private bUpdating As Boolean = False
#End Region 'end Variable declaration

    Public Sub New()
        MyBase.New()
        ' Stays True until InitializeComponent and InitialiseHandlers have both returned. Handlers
        ' are attached only after InitializeComponent has created the controls they refer to.
        isInitialising = True
        InitializeComponent()
        'Setup handlers that monitor changes
        InitialiseHandlers()
        isInitialising = False
    End Sub
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose, not on the finaliser path.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs whatever the value of disposing, so the base class always gets its cleanup.
        MyBase.Dispose(disposing)
    End Sub
End Class
