' Exports the current vessel's non-default parameters into an XML vessel library file. On
' construction the dialog fills a read-only grid from the variable map, resolving each mapped path
' through ControlContext. On OK it validates the library path, creates an empty library if the
' file is missing, and loads it. It then asks before replacing a Vessel with the same ID, appends
' a new Vessel built from the grid rows, saves, and stores the path back on the pot.
' UserLibrarypath is state shared by the browse button, the text box handlers and btnOK_Click.
Imports System.Xml.XPath
Imports System.IO
Imports System.Xml
Public Class dlgExportVessel
    Inherits Form
    ''' <summary>
    ''' Grid source with Description, Value and Unit columns. It is filled once by InitialiseTable
    ''' and later read row by row by btnOK_Click to build the exported XML.
    ''' </summary>
    Dim DTable As New DataTable()

    Private IsInitializing As Boolean = False

    Public ControlContext As Object

    ''' <summary>
    ''' Keys are the display descriptions shown in the grid; values are variable paths that
    ''' ControlContext.Resolve turns into variable objects.
    ''' </summary>
    Private mVarMap As Collections.Hashtable

    Private VesselID As String

    Private doc As XmlDocument = New XmlDocument()

    Private navigator As XPathNavigator

    Private UserLibrarypath As String

    Private mParent As ctlABSForm

    ''' <summary>
    ''' Upper-case variable paths whose values are copied verbatim instead of being formatted in
    ''' current units.
    ''' </summary>
    Private StringParams As String() = New String() {"POT.GEOMETRYSPEC", "POT.ORIENTATION", "POT.BOTTOMHEAD", "POT.TOPHEAD", "POT.HEATTRANSFER.JACKETCOVERSHEAD"}


    Private Sub HH_Me(ByVal sender As Object, ByVal e As HelpEventArgs) Handles Me.HelpRequested
        Call callHTMLHelp(ControlContext, Me, HelpProviderExportVessel)
    End Sub

    ''' <summary>
    ''' The order matters: mParent must be set before ControlContext is read from it, and
    ''' InitialiseFields needs both, so it runs last.
    ''' </summary>
    Public Sub New(ByVal Parent As ctlABSForm, ByVal VarMap As Collections.Hashtable)
        ' This call is required by the Windows Form Designer.
        IsInitializing = True
        InitializeComponent()
        mParent = Parent
        mVarMap = VarMap
        ControlContext = mParent.ControlContext
        IsInitializing = False
        InitialiseFields()
    End Sub

    Private Sub InitialiseFields()
        HelpProviderExportVessel.HelpNamespace = mParent.ABDHelpProvider.HelpNamespace
        txtVesselID.Text = ControlContext.Pot.VesselID.value
        txtDescription.Text = ControlContext.Pot.VesselDescription.value
        Call InitialisetxtVesselLibrary()
        Call InitialiseTable()
    End Sub

    Private Sub InitialiseTable()
        Dim Desc As New DataColumn("Description", GetType(String))
        Dim Value As New DataColumn("Value", GetType(String))
        Dim Unit As New DataColumn("Unit", GetType(String))
        DTable.Columns.Add(Desc)
        DTable.Columns.Add(Value)
        DTable.Columns.Add(Unit)
        Dim rw As DataRow
        Dim varname As String
        Dim varobj As String
        Dim Variable As Object
        ' The geometry spec decides which size variable is left out: "LV" skips Pot.D, "DV" skips
        ' Pot.L, and "LD" skips Pot.V.
        Dim PotType As String = ControlContext.Pot.GeometrySpec.value

        Dim DoContinue As Boolean
        For Each varname In mVarMap.Keys
            varobj = mVarMap.Item(varname)
            Variable = ControlContext.Resolve(varobj)
            DoContinue = False
            If varobj = "Pot.D" And PotType = "LV" Then DoContinue = True
            If varobj = "Pot.L" And PotType = "DV" Then DoContinue = True
            If varobj = "Pot.V" And PotType = "LD" Then DoContinue = True
            If Not DoContinue Then
                ' Only values that differ from their default are exported; a variable with no
                ' default is always included.
                If Variable.value <> Variable.defaultvalue Or Variable.defaultvalue Is Nothing Then
                    rw = DTable.NewRow()
                    rw.Item("Description") = varname
                    ' varobj is upper-cased to match the list, so "Pot.Orientation" matches
                    ' "POT.ORIENTATION".
                    If StringParams.Contains(varobj.ToUpper) Then
                        rw.Item("Value") = Variable.value
                    Else
                        ' Numeric values are read in current units and passed through FormatValue,
                        ' so the exported number matches the unit shown beside it.
                        rw.Item("Value") = FormatValue(Variable.value("CurrentUnits"))
                    End If
                    ' Reading units can throw for variables that have none; the empty Catch leaves
                    ' Unit as DBNull, which btnOK_Click treats as no UOM element.
                    Try
                        If Variable.units <> "" Then rw.Item("Unit") = Variable.units
                    Catch
                    End Try
                    DTable.Rows.Add(rw)
                End If
            End If
        Next
        DTable.AcceptChanges()
        ' Clearing DataSource first makes the grid rebind to DTable.
        grdVesselData.DataSource = Nothing
        grdVesselData.DataSource = DTable
        grdVesselData.DisplayLayout.Bands(0).Columns(0).Width = 250
    End Sub


    ''' <summary>
    ''' Makes the grid a non-editable, row-selecting view drawn in the control background colour.
    ''' </summary>
    Private Sub grdVesselData_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grdVesselData.InitializeLayout
        e.Layout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns

        e.Layout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.Vertical


        ' Eliminate editability.
        e.Layout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False

        e.Layout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect

        e.Layout.Override.CellAppearance.BackColor = SystemColors.Control


        e.Layout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Solid
        e.Layout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Solid
        e.Layout.Appearance.BackColor = SystemColors.Control

        Infragistics.Win.UltraWinGrid.Resources.Customizer.SetCustomizedString("ColumnChooserButtonToolTip", "")

    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Creates or overwrites the file at UserLibrarypath with an XML declaration, a comment and an
    ''' empty VesselTable root element. No encoding is passed, so the writer uses its default.
    ''' </summary>
    Sub CreateNewLibrary()

        Dim myXmlTextWriter As XmlTextWriter = New XmlTextWriter(UserLibrarypath, Nothing)
        myXmlTextWriter.Formatting = Formatting.Indented
        myXmlTextWriter.Indentation = 2
        myXmlTextWriter.WriteStartDocument()
        ' This comment is the first top-level node, which btnOK_Click steps
        ' past to reach VesselTable.
        myXmlTextWriter.WriteComment("File exported on " & System.DateTime.Now)
        myXmlTextWriter.WriteStartElement("VesselTable")
        myXmlTextWriter.WriteEndElement()
        myXmlTextWriter.WriteEndDocument()
        myXmlTextWriter.Close()
    End Sub

    ''' <summary>
    ''' Quotes text for use inside an XPath expression, which has no escape character. Text without
    ''' ' is wrapped in single quotes; O'Neil becomes "O'Neil"; text containing both kinds of quote,
    ''' such as A'B"C, becomes concat('A',"'",'B"C').
    ''' </summary>
    Private Function XPathLiteral(ByVal Text As String) As String
        If Not Text.Contains("'") Then Return "'" & Text & "'"
        If Not Text.Contains("""") Then Return """" & Text & """"
        Return "concat('" & Text.Replace("'", "',""'"",'") & "')"
    End Function

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        VesselID = txtVesselID.Text
        Dim rw As DataRow
        Dim Desc As String = txtDescription.Text
        Dim Value As String
        Dim Unit As String
        Dim HasUnit As Boolean
        Dim Xpath As String
        Dim Node As XPathNavigator
        Dim map As Hashtable
        Dim writer As XmlWriter
        Try

            ' The path is checked and the library created and loaded before the vessel ID is
            ' checked, so an empty ID can still leave a new empty library file behind.
            If UserLibrarypath = "" Then Throw New Exception("Vessel library must be specified.")
            If Not UserLibrarypath.EndsWith(".vsll", StringComparison.CurrentCultureIgnoreCase) Then Throw New Exception("Vessel library name must have a .vsll extension.")
            If Not File.Exists(UserLibrarypath) Then CreateNewLibrary()

            doc.Load(UserLibrarypath)
            navigator = doc.CreateNavigator()

            If VesselID = "" Then Throw New Exception("Vessel ID must be specified.")

            ' Matches the first Vessel element anywhere in the document whose VesselID attribute
            ' equals the entered ID.
            Xpath = "//Vessel[@VesselID=" & XPathLiteral(VesselID) & "]"
            Node = navigator.SelectSingleNode(Xpath)

            If Not Node Is Nothing Then
                ' Answering No returns without saving, and the dialog stays open.
                If MsgBox("A vessel with Vessel Id = " & VesselID & " already exists in the vessel library. Do you wish to overwrite?", MsgBoxStyle.YesNo, "Aspen Batch Modeler") = MsgBoxResult.Yes Then
                    ' The deletion changes only the in-memory document; it reaches disk with the
                    ' save below.
                    Node.DeleteSelf()
                Else
                    Return
                End If
            End If

            ' The Vessel is appended to the root element. In a library made by
            ' CreateNewLibrary the export comment comes first and is stepped past to reach
            ' VesselTable.
            navigator.MoveToRoot()

            ' Moves to the first element child, stepping past the comment. If the document has no
            ' element, nothing is appended, yet the file is still saved and the dialog closes with
            ' OK.
            If navigator.MoveToChild(XPathNodeType.Element) Then
                ' The writer appends its nodes as the last children of the root element; they are
                ' committed when the writer is closed below.
                writer = navigator.AppendChild()
                writer.WriteStartElement("Vessel")
                writer.WriteAttributeString("VesselID", VesselID)
                If Desc <> "" Then
                    writer.WriteStartElement("Description")
                    writer.WriteValue(Desc)
                    writer.WriteEndElement()
                End If
                writer.WriteStartElement("PropertyTable")

                For Each rw In DTable.Rows
                    Desc = rw.Item("Description")
                    Desc.Replace(" ", "")
                    ' Rows with a null Value are skipped entirely, so they produce no Property
                    ' element.
                    If Not TypeOf rw.Item("Value") Is System.DBNull Then
                        If Not TypeOf rw.Item("Unit") Is DBNull Then
                            HasUnit = True
                            Unit = rw.Item("Unit")
                            ' When not stand-alone, units are translated through the parent's
                            ' mapping table; units missing from the table are written unchanged.
                            If Not IsStandAlone Then
                                map = mParent.BSTop.APToACMUOMHashTable
                                If map.ContainsKey(Unit) Then
                                    Unit = map.Item(Unit)
                                End If
                            End If
                        Else
                            Unit = ""
                            HasUnit = False
                        End If
                        writer.WriteStartElement("Property")
                        ' The Name attribute drops spaces, so "Vessel diameter" becomes
                        ' "Vesseldiameter", while the Description child keeps the text as shown.
                        writer.WriteAttributeString("Name", Desc.Replace(" ", ""))
                        Value = rw.Item("Value")
                        writer.WriteStartElement("Description")
                        writer.WriteValue(Desc)
                        writer.WriteEndElement()
                        writer.WriteStartElement("Value")
                        writer.WriteValue(Value)
                        writer.WriteEndElement()
                        If HasUnit Then
                            writer.WriteStartElement("UOM")
                            writer.WriteValue(Unit)
                            writer.WriteEndElement()
                        End If
                        writer.WriteEndElement()
                    End If
                Next
                writer.WriteEndElement()    '   PropertyTable  
                writer.WriteEndElement()    '   Vessel  

                writer.Close()

            End If
            ' Writes the whole document, including any deleted duplicate and the new Vessel.
            doc.Save(UserLibrarypath)
            ' Storing the path on the pot makes InitialisetxtVesselLibrary offer this library the
            ' next time the dialog opens.
            ControlContext.Pot.VesselLibraryPath.value = UserLibrarypath
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch EX As Exception
            ' Every failure, including the validation messages thrown above, is shown to the user
            ' and leaves the dialog open.
            Call ABMDlgMsgBox(EX.Message)
        End Try
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click

        ' A save dialog is used so a not-yet-existing file can be named; btnOK_Click then creates
        ' it.
        Dim openFileDialog As SaveFileDialog = New SaveFileDialog()
        openFileDialog.Title = "Save to vessel library"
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
        End If
    End Sub

    Private Sub InitialisetxtVesselLibrary()
        ' An empty stored path falls back to the default library location.
        If ControlContext.Pot.VesselLibraryPath.value = "" Then
            UserLibrarypath = DefaultLibraryPath(mParent.BSTop)
        Else
            UserLibrarypath = ControlContext.Pot.VesselLibraryPath.value
        End If
        txtVesselLibrary.Text = UserLibrarypath
    End Sub

    ''' <summary>
    ''' The default library, also the one dlgImportVessel opens when the pot stores no path.
    ''' </summary>
    Friend Shared Function DefaultLibraryPath(ByVal BSTop As ctlBatchSep) As String
        ' Builds the path under the common application data folder, with a folder name that
        ' includes BSTop.ExternalVersion.
        Return Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\BelneLia\Aspen Batch Modeler " & BSTop.ExternalVersion & "\UserVesselLibrary.vsll"
    End Function

    Private Sub txtVesselLibraryLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVesselLibrary.Leave
        ' Typed paths take effect only on Leave or Enter, because btnOK_Click reads
        ' UserLibrarypath rather than the text box.
        If UserLibrarypath <> txtVesselLibrary.Text Then UserLibrarypath = txtVesselLibrary.Text
    End Sub

    Private Sub txtVesselLibrary_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVesselLibrary.KeyPress
        ' Enter commits the typed path, and setting Handled stops the text box from processing the
        ' key further.
        If e.KeyChar = vbCr Then
            If UserLibrarypath <> txtVesselLibrary.Text Then UserLibrarypath = txtVesselLibrary.Text
            e.Handled = True
        End If
    End Sub
End Class
