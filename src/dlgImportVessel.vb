Imports System.Xml
Imports System.IO
''' <summary>
''' Loads a vessel from a vessel library (.vsll) written by dlgExportVessel: the reverse of that
''' dialog. It lists the library's vessels, shows the chosen one's properties and on OK writes
''' them to the model: each Property's Name attribute is a VarMap label with its spaces removed,
''' and its UOM (mapped back from the host's units when not stand-alone) is the unit the value is
''' written in. The vessel ID and description go to Pot.VesselID and Pot.VesselDescription.
''' </summary>
Public Class dlgImportVessel
    Inherits Form

    Public ControlContext As Object

    Private mVarMap As Collections.Hashtable

    Private mParent As ctlABSForm

    Private UserLibrarypath As String

    Private doc As XmlDocument

    Private DTable As New DataTable()

    ' The same parameters dlgExportVessel writes as raw strings.
    Private StringParams As String() = New String() {"POT.GEOMETRYSPEC", "POT.ORIENTATION", "POT.BOTTOMHEAD", "POT.TOPHEAD", "POT.HEATTRANSFER.JACKETCOVERSHEAD"}

    Private Sub HH_Me(ByVal sender As Object, ByVal e As HelpEventArgs) Handles Me.HelpRequested
        Call Utilities.callHTMLHelp(ControlContext, Me, HelpProviderImportVessel)
    End Sub

    Public Sub New(ByVal Parent As ctlABSForm, ByVal VarMap As Collections.Hashtable)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        mParent = Parent
        mVarMap = VarMap
        ControlContext = mParent.ControlContext
        DTable.Columns.Add("Description", GetType(String))
        DTable.Columns.Add("Value", GetType(String))
        DTable.Columns.Add("Unit", GetType(String))
        grdVesselData.DataSource = DTable
        HelpProviderImportVessel.HelpNamespace = mParent.ABDHelpProvider.HelpNamespace
        ' The same default library as the export dialog.
        If ControlContext.Pot.VesselLibraryPath.value = "" Then
            UserLibrarypath = dlgExportVessel.DefaultLibraryPath(mParent.BSTop)
        Else
            UserLibrarypath = ControlContext.Pot.VesselLibraryPath.value
        End If
        txtVesselLibrary.Text = UserLibrarypath
        LoadLibrary()
    End Sub

    ''' <summary>
    ''' Reads the library and lists its vessel IDs. A missing or unreadable file lists none.
    ''' </summary>
    Private Sub LoadLibrary()
        cmbVesselID.Items.Clear()
        DTable.Rows.Clear()
        txtDescription.Text = ""
        doc = Nothing
        If UserLibrarypath = "" OrElse Not File.Exists(UserLibrarypath) Then Exit Sub
        Try
            doc = New XmlDocument()
            doc.Load(UserLibrarypath)
            For Each vessel As XmlElement In doc.SelectNodes("//Vessel")
                cmbVesselID.Items.Add(vessel.GetAttribute("VesselID"))
            Next
            If cmbVesselID.Items.Count > 0 Then cmbVesselID.SelectedIndex = 0
        Catch ex As Exception
            doc = Nothing
            Call Utilities.ABMDlgMsgBox(ex.Message)
        End Try
    End Sub

    Private Function SelectedVessel() As XmlElement
        If doc Is Nothing OrElse cmbVesselID.SelectedIndex < 0 Then Return Nothing
        Return CType(doc.SelectNodes("//Vessel").Item(cmbVesselID.SelectedIndex), XmlElement)
    End Function

    Private Sub cmbVesselID_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVesselID.SelectedIndexChanged
        Dim vessel As XmlElement = SelectedVessel()
        Dim rw As DataRow
        DTable.Rows.Clear()
        txtDescription.Text = ""
        If vessel Is Nothing Then Exit Sub
        If vessel.Item("Description") IsNot Nothing Then txtDescription.Text = vessel.Item("Description").InnerText
        For Each prop As XmlElement In vessel.SelectNodes("PropertyTable/Property")
            rw = DTable.NewRow()
            rw.Item("Description") = prop.Item("Description").InnerText
            rw.Item("Value") = prop.Item("Value").InnerText
            If prop.Item("UOM") IsNot Nothing Then rw.Item("Unit") = prop.Item("UOM").InnerText
            DTable.Rows.Add(rw)
        Next
        DTable.AcceptChanges()
    End Sub

    ''' <summary>
    ''' The VarMap route whose label, with spaces removed, is the Property's Name attribute.
    ''' </summary>
    Private Function RouteOf(ByVal Name As String) As String
        For Each varname As String In mVarMap.Keys
            If varname.Replace(" ", "") = Name Then Return mVarMap.Item(varname)
        Next
        Return ""
    End Function

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim vessel As XmlElement = SelectedVessel()
        Dim route As String
        Dim Variable As Object
        Dim Unit As String
        Dim map As Hashtable
        Try
            If vessel Is Nothing Then Throw New Exception("A vessel must be selected.")
            ' The export lists only values that differ from their defaults, so every mapped value
            ' starts at its default and the listed ones are then written over it.
            For Each route In mVarMap.Values
                ControlContext.Resolve(route).Reset("value")
            Next
            ' The string parameters go first, so the geometry spec and head types are in place
            ' before the dimensions.
            For Each pass As Boolean In New Boolean() {True, False}
                For Each prop As XmlElement In vessel.SelectNodes("PropertyTable/Property")
                    route = RouteOf(prop.GetAttribute("Name"))
                    If route = "" Then Continue For
                    If StringParams.Contains(route.ToUpper) <> pass Then Continue For
                    Variable = ControlContext.Resolve(route)
                    If pass Then
                        Variable.value = prop.Item("Value").InnerText
                    ElseIf prop.Item("UOM") IsNot Nothing Then
                        Unit = prop.Item("UOM").InnerText
                        If Not Utilities.IsStandAlone Then
                            map = mParent.BSTop.ACMToAPUOMHashTable
                            If map.ContainsKey(Unit) Then Unit = map.Item(Unit)
                        End If
                        Variable.value(Unit) = CDbl(prop.Item("Value").InnerText)
                    Else
                        Variable.value = CDbl(prop.Item("Value").InnerText)
                    End If
                Next
            Next
            ControlContext.Pot.VesselID.value = CStr(cmbVesselID.SelectedItem)
            ControlContext.Pot.VesselDescription.value = txtDescription.Text
            ' As on export, the path is kept on the pot for the next use of the library.
            ControlContext.Pot.VesselLibraryPath.value = UserLibrarypath
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch EX As Exception
            ' Errors are shown here, and the dialog stays open.
            Call Utilities.ABMDlgMsgBox(EX.Message)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim openFileDialog As OpenFileDialog = New OpenFileDialog()
        openFileDialog.Title = "Load from vessel library"
        openFileDialog.RestoreDirectory = True
        If UserLibrarypath <> "" Then
            openFileDialog.InitialDirectory = Path.GetDirectoryName(UserLibrarypath)
        Else
            openFileDialog.InitialDirectory = "c:\"
        End If
        openFileDialog.Filter = "Vessel library files(*.vsll)|*.vsll"

        If openFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            UserLibrarypath = openFileDialog.FileName
            txtVesselLibrary.Text = UserLibrarypath
            LoadLibrary()
        End If
    End Sub

    Private Sub txtVesselLibraryLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVesselLibrary.Leave
        If UserLibrarypath <> txtVesselLibrary.Text Then
            UserLibrarypath = txtVesselLibrary.Text
            LoadLibrary()
        End If
    End Sub

    Private Sub txtVesselLibrary_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVesselLibrary.KeyPress
        If e.KeyChar = vbCr Then
            If UserLibrarypath <> txtVesselLibrary.Text Then
                UserLibrarypath = txtVesselLibrary.Text
                LoadLibrary()
            End If
            e.Handled = True
        End If
    End Sub
End Class
