' Holds the field state of ctlInternalSection, an ATNodeControl, with Option Strict Off allowing
' late-bound member access and implicit narrowing conversions.
Option Strict Off
Option Explicit On

Imports SysCAD.Interface
Imports Infragistics.Win.UltraWinGrid
Imports SysCAD.Protocol
Imports BatchSep.clsBatchSepModel
Imports SysCAD.Protocol.SubstanceData
Imports SysCAD

Partial Friend Class ctlInternalSection
	Inherits ATNodeControl

#Region "Events"
#End Region

#Region "Variables"
    ''' <summary>
    ''' ArrayList holds untyped Object items, so reads need a cast or late binding, and the field is
    ''' Nothing until assigned.
    ''' </summary>
    Dim arrDCList As ArrayList
    Dim clsTDCClr As DowncomerInfo
    Dim clsTDCWT As DowncomerInfo
    Dim clsTDCWB As DowncomerInfo
    Dim clsTDCSH As DowncomerInfo
    Dim cTPSARPack As TPSARPack
    Dim cTPSARTray As TPSARTray
#End Region



End Class
