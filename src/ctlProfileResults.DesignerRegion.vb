Imports SepCommon.SepCommon.DataGridSupport

Partial Friend Class ctlProfileResults
	Inherits BatchSep.ctlABSForm
	
#Region " Windows Form Designer generated code "
	
	
#End Region 


End Class
