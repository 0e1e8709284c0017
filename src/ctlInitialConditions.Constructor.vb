Imports SepCommon.ModuleInfo
Imports SepCommon.SepCommonUI
Imports SepCommon.DynamicHelp
Imports SepCommon.DistillationCommon
Imports SepCommon.Utilities
Imports System.Globalization.CultureInfo

Partial Friend Class ctlInitialConditions
    Inherits ctlABSForm

    Private lastDRName As Integer = 1
    Private lastSDName As String = ""
    Private isRMBClick As Boolean = False

#Region " Windows Form Designer generated code "

    Public Event ValidChanged As ValidChangedEventHandler 'Bubbles Valid property changed event from components to highest level.
    Public Event PageValidChanged As PageValidChangedEventHandler 'Bubbles page Valid property changed events to highest level.

    Public Sub New()

        MyBase.New()
        ' Set before InitializeComponent so that code checking the flag can tell designer setup
        ' apart from the user's own edits. The flag is True only while the designer code runs.
        isInitialising = True
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Cleared only after every control has been created and laid out. Any property change made
        ' by the designer code above still sees the flag as True.
        isInitialising = False

    End Sub

    'Component overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing when the designer adds no container-held components, so the
        ' check avoids a null reference. When disposing is False, on the finalizer path, managed
        ' objects are left alone because they may already have been finalized.
        If disposing AndAlso Not components Is Nothing Then
            components.Dispose()
        End If
        ' This is reached on both the Dispose and finalizer paths, so the base form always gets to
        ' release its own resources.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer

#End Region

End Class
