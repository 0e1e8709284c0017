' Stand-in for the RxnXML library's ReactionGeneral: export of a reaction-model structure of the
' host to an XML file and import of such a file back into the host. The host is reached late
' bound, as src reaches it: the structure is Application.Simulation.Flowsheet.Reactions.Resolve(name),
' its values are the items of FindMatchingVariables("~") (GetPath, value in base units), and a
' value is written back with structure.Resolve(path).value = x. Written from the callers in
' src/ctlARMNodeManager.vb.
Imports System.Globalization
Imports System.Xml

Namespace RxnXML

    Public Class ReactionGeneral

        Private Const FileFilter As String = "Reaction model files (*.xml)|*.xml|All files (*.*)|*.*"

        ''' <summary>Asks for a file and writes the values of reaction model Name to it.</summary>
        Public Sub AMExport(ByVal Application As Object, ByVal Name As String)
            Using dlg As New SaveFileDialog
                dlg.Title = "Export Reaction Model " & Name
                dlg.Filter = FileFilter
                dlg.DefaultExt = "xml"
                dlg.FileName = Name & ".xml"
                If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
                Try
                    AMExportFile(Application, Name, dlg.FileName)
                Catch ex As Exception
                    MessageBox.Show("The reaction model could not be exported:" & vbCrLf & ex.Message, dlg.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End Using
        End Sub

        ''' <summary>
        ''' Asks for a file and loads the reaction model in it into the host; Name returns the
        ''' model's name, or "" when nothing was loaded.
        ''' </summary>
        Public Sub AMLoad(ByVal Application As Object, ByRef Name As String)
            Name = ""
            Using dlg As New OpenFileDialog
                dlg.Title = "Import Reaction Model"
                dlg.Filter = FileFilter
                dlg.CheckFileExists = True
                If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
                Try
                    Name = AMLoadFile(Application, dlg.FileName)
                Catch ex As Exception
                    Name = ""
                    MessageBox.Show("The reaction model could not be imported:" & vbCrLf & ex.Message, dlg.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End Using
        End Sub

        ''' <summary>Writes every value of reaction model Name to the XML file Path.</summary>
        Public Sub AMExportFile(ByVal Application As Object, ByVal Name As String, ByVal Path As String)
            Dim rxnStruct As Object = Application.Simulation.Flowsheet.Reactions.Resolve(Name)
            Dim prefix As String = CStr(rxnStruct.GetPath()) & "."
            Dim doc As New XmlDocument
            Dim root As XmlElement = doc.CreateElement("ReactionModel")
            root.SetAttribute("name", Name)
            doc.AppendChild(root)
            For Each item As Object In rxnStruct.FindMatchingVariables("~")
                Dim fullPath As String = CStr(item.GetPath())
                Dim relPath As String = If(fullPath.StartsWith(prefix, StringComparison.OrdinalIgnoreCase), fullPath.Substring(prefix.Length), CStr(item.Name))
                Dim value As Object = item.value
                Dim el As XmlElement = doc.CreateElement("Value")
                el.SetAttribute("path", relPath)
                If TypeOf value Is String OrElse value Is Nothing Then
                    el.SetAttribute("type", "string")
                    el.InnerText = If(CStr(value), "")
                ElseIf TypeOf value Is Boolean Then
                    el.SetAttribute("type", "logical")
                    el.InnerText = If(CBool(value), "True", "False")
                ElseIf TypeOf value Is Integer OrElse TypeOf value Is Short OrElse TypeOf value Is Long OrElse TypeOf value Is Byte Then
                    el.SetAttribute("type", "int")
                    el.InnerText = Convert.ToInt64(value).ToString(CultureInfo.InvariantCulture)
                ElseIf TypeOf value Is Double OrElse TypeOf value Is Single OrElse TypeOf value Is Decimal Then
                    el.SetAttribute("type", "real")
                    el.InnerText = Convert.ToDouble(value).ToString("R", CultureInfo.InvariantCulture)
                ElseIf TypeOf value Is IEnumerable Then
                    ' A set: its elements in order; it is an integer set when every element is one.
                    Dim allInt As Boolean = True
                    Dim any As Boolean = False
                    For Each v As Object In value
                        any = True
                        If Not (TypeOf v Is Integer OrElse TypeOf v Is Short OrElse TypeOf v Is Long) Then allInt = False
                        Dim itemEl As XmlElement = doc.CreateElement("Item")
                        itemEl.InnerText = Convert.ToString(v, CultureInfo.InvariantCulture)
                        el.AppendChild(itemEl)
                    Next
                    el.SetAttribute("type", If(any AndAlso allInt, "intset", "stringset"))
                Else
                    el.SetAttribute("type", "string")
                    el.InnerText = Convert.ToString(value, CultureInfo.InvariantCulture)
                End If
                root.AppendChild(el)
            Next
            doc.Save(Path)
        End Sub

        ''' <summary>
        ''' Reads an XML file written by AMExportFile into the reaction model it names (made when
        ''' the host has none of that name) and returns that name.
        ''' </summary>
        Public Function AMLoadFile(ByVal Application As Object, ByVal Path As String) As String
            Dim doc As New XmlDocument
            doc.Load(Path)
            Dim root As XmlElement = doc.DocumentElement
            If root Is Nothing OrElse root.Name <> "ReactionModel" OrElse root.GetAttribute("name") = "" Then
                Throw New FormatException(Path & " is not a reaction model file.")
            End If
            Dim name As String = root.GetAttribute("name")
            Dim flowsheet As Object = Application.Simulation.Flowsheet
            Dim container As Object = flowsheet.StructureContainers("Reactions")
            Dim found As Boolean = False
            For Each s As Object In container.Structures
                If CStr(s.Name) = name Then found = True
            Next
            If Not found Then container.AddStructure("ARTRxnCfg", name)
            Dim rxnStruct As Object = flowsheet.Reactions.Resolve(name)
            rxnStruct.DisableIncrementalUpdate()
            Try
                For Each el As XmlElement In root.SelectNodes("Value")
                    Dim target As Object = rxnStruct.Resolve(el.GetAttribute("path"))
                    Dim text As String = el.InnerText
                    Select Case el.GetAttribute("type")
                        Case "logical"
                            target.value = Boolean.Parse(text)
                        Case "int"
                            target.value = Integer.Parse(text, CultureInfo.InvariantCulture)
                        Case "real"
                            target.value = Double.Parse(text, CultureInfo.InvariantCulture)
                        Case "intset", "stringset"
                            Dim isInt As Boolean = el.GetAttribute("type") = "intset"
                            Dim aSet As Object = If(isInt, rxnStruct.NewIntegerSet(), rxnStruct.NewStringSet())
                            For Each itemEl As XmlElement In el.SelectNodes("Item")
                                If isInt Then
                                    aSet.AddValues(Integer.Parse(itemEl.InnerText, CultureInfo.InvariantCulture))
                                Else
                                    aSet.AddValues(itemEl.InnerText)
                                End If
                            Next
                            target.value = aSet
                        Case Else
                            target.value = text
                    End Select
                Next
            Finally
                rxnStruct.EnableIncrementalUpdate()
            End Try
            Return name
        End Function

    End Class

End Namespace
