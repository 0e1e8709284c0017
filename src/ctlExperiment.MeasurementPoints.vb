' Keeps oExperiment's time points and a measurement's time/value pairs in step with edits in the
' grid table mTable, whose column 2 holds times. A new entry is placed by finding the next filled
' row below the edited one and matching its time against the stored points within 1e-6. On a match
' the entry is inserted at that slot, and otherwise it is appended after the last point. Bulk
' edits to oExperiment.Times run between ControlContext.DisableIncrementalUpdate and
' EnableIncrementalUpdate. StartThread shows a modal status dialog on its own thread, and
' AbortThread closes it on that thread and stops the thread. The data routines report exceptions
' in a message box rather than throwing.
Imports SourceGrid2
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Infragistics.Shared
Imports System.Threading

Partial Friend Class ctlExperiment
    Inherits ATNodeControl

    ''' <summary>
    ''' Writes strCell as the value of the measurement point whose time equals the time in column 2
    ''' of row iRow; the point's path is strRouteType &amp; strValue &amp; "(i)", resolved through
    ''' ControlContext.
    ''' </summary>
    Private Sub UpdateMeasValue(ByVal oMeasurement As Object, ByVal iRow As Integer, ByVal strRouteType As String, ByVal strCell As String, ByVal strValue As String)
        Try
            Dim i As Integer

            ' Only indices 1 to iRow - 5 are searched, so for iRow = 10 points 1 to 5 are
            ' compared, and the first match wins.
            For i = 1 To iRow + 1 - 6
                If Math.Abs(oMeasurement.Times(i).value(Tunit) - CDbl(mTable.Rows(iRow)(2))) < 0.000001 Then
                    ControlContext.Resolve(strRouteType & strValue & "(" & i & ")").value("CurrentUnits") = CDbl(strCell)
                    Exit For
                End If
            Next
        Catch ex As Exception
            Dim strError As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & strError)
        End Try

    End Sub

    ''' <summary>
    ''' Places a time dStrCell entered at row iRow among oExperiment's time points.
    ''' </summary>
    Private Sub AddTimeCellForExperiment(ByVal iRow As Integer, ByVal dStrCell As Double)
        Try
            Dim dResult As Double
            Dim i As Integer

            Dim bGetResult As Boolean = False
            Dim nPoints As Integer

            ' Stops before the last table row; only the first non-blank time found is parsed, so
            ' if that text isn't numeric bGetResult stays False and the new time is appended.
            For i = iRow + 1 To mTable.Rows.Count - 2
                If Not mTable.Rows(i)(2) Is DBNull.Value Then
                    If mTable.Rows(i)(2).ToString.Trim <> String.Empty Then
                        bGetResult = Double.TryParse(mTable.Rows(i)(2), dResult)
                        Exit For
                    End If
                End If
            Next

            nPoints = oExperiment.Npts.value

            If bGetResult = True Then

                ' If the parsed time matches no stored point within 1e-6, nothing is written. On a
                ' match, slot i goes through UpdateMultiExpeTimeByAdd before the new time is
                ' written into it.
                For i = 1 To nPoints
                    If Math.Abs((oExperiment.Times(i).value("CurrentUnits") - dResult)) < 0.000001 Then
                        UpdateMultiExpeTimeByAdd(i)
                        UpdateExpeTimeUnit(i, dStrCell.ToString)
                        Exit For
                    End If
                Next

            Else

                ' Appends as point nPoints + 1.
                UpdateTimeCellAsLastOne(dStrCell.ToString, nPoints + 1)

            End If

            Exit Sub
        Catch ex As Exception
            Dim strError As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & strError)
        End Try
    End Sub

    ''' <summary>
    ''' Npts grows by one before slot i is written; the caller passes the old Npts + 1, so i is the
    ''' new last point.
    ''' </summary>
    Private Sub UpdateTimeCellAsLastOne(ByVal strTime As String, ByVal i As Integer)
        Try
            oExperiment.Npts.value = oExperiment.Npts.value + 1
            oExperiment.ExcludeFromExperiment(i).value = False
            UpdateExpeTimeUnit(i, strTime)
        Catch ex As Exception
            Dim strError As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & strError)
        End Try
    End Sub

    ''' <summary>
    ''' Adds the pair (dTimeiRow, strCell) for an edit at row iRow, column iCol, where iTypeCount is
    ''' the number of pairs the measurement holds.
    ''' </summary>
    Private Sub AddANewMeasTimeAndValue(ByVal oMeasurement As Object, ByVal dTimeiRow As Double, ByVal iRow As Integer, ByVal iCol As Integer, ByVal iTypeCount As Integer, ByVal strRouteType As String, ByVal strValue As String, ByVal strCell As String)
        Dim strTimeValue As String = String.Empty

        Dim i As Integer = iRow
        Dim strOnePath As String = String.Empty

        Try

            ' Looks for the first later row with a non-blank cell in column iCol; the bound Count
            ' - 2 keeps i + 1 inside the table. That row's time becomes the anchor for insertion.
            While i <= mTable.Rows.Count - 2
                If mTable.Rows(i + 1)(iCol).ToString.Trim <> "" Then
                    strTimeValue = CStr(mTable.Rows(i + 1)(2))            '2= Time column index
                    Exit While
                End If
                i = i + 1
            End While

            If strTimeValue <> String.Empty Then
                UpdateAMeas(oMeasurement, dTimeiRow, strTimeValue, iTypeCount, strRouteType, strValue, strCell)

            Else
                ' No later row is filled, so the pair is appended as iTypeCount + 1.
                strOnePath = strRouteType & strValue & "(" & iTypeCount + 1 & ")"
                UpdateMeasTimeAndValue(oMeasurement, iTypeCount + 1, strOnePath, CStr(dTimeiRow), strCell)
                Exit Sub
            End If
        Catch ex As Exception
            Dim strError As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & strError)
        End Try

    End Sub


    ''' <summary>
    ''' Inserts the new pair at the slot k whose time equals strTimeValue and moves the pair that
    ''' was at k down.
    ''' </summary>
    Private Sub UpdateAMeas(ByVal oMeasurement As Object, ByVal dTimeiRow As Double, ByVal strTimeValue As String, ByVal iTypeCount As Integer, ByVal strRouteType As String, ByVal strValue As String, ByVal strCell As String)
        Dim strOnePath As String = String.Empty
        Dim strOneMeasValue As String = String.Empty
        Dim strOneMeasValue1 As String = String.Empty

        Try
            For k As Integer = 1 To iTypeCount

                If Math.Abs(oMeasurement.Times(k).value(Tunit) - CDbl(strTimeValue)) < 0.000001 Then
                    ' Example with iTypeCount = 4 and a match at k = 2. The new pair goes to slot
                    ' 2, and m runs 5, 4, 3. Slots 5 and 4 go through UpdateMeasTimeAndValueByAdd
                    ' with the path lacking an index, and slot 3 receives the saved pair from slot
                    ' 2.
                    If k < iTypeCount Then
                        ' The old time and value are read before UpdateMeasTimeAndValue overwrites
                        ' slot k.
                        strOneMeasValue = oMeasurement.Times(k).value(Tunit)
                        strOneMeasValue1 = ControlContext.Resolve(strRouteType & strValue & "(" & k & ")").value("CurrentUnits")
                        strOnePath = strRouteType & strValue & "(" & k & ")"

                        UpdateMeasTimeAndValue(oMeasurement, k, strOnePath, CStr(dTimeiRow), strCell)

                        For m As Integer = iTypeCount + 1 To k + 1 Step -1
                            If m = k + 1 Then
                                strOnePath = strRouteType & strValue & "(" & m & ")"

                                UpdateMeasTimeAndValue(oMeasurement, m, strOnePath, strOneMeasValue, strOneMeasValue1)
                            Else
                                strOnePath = strRouteType & strValue
                                UpdateMeasTimeAndValueByAdd(oMeasurement, m, strOnePath)
                            End If
                        Next
                        Exit For
                    Else
                        ' The match is the last measurement, so it moves to iTypeCount + 1 and the
                        ' new pair takes its slot.
                        strOneMeasValue = oMeasurement.Times(k).value(Tunit)
                        strOneMeasValue1 = ControlContext.Resolve(strRouteType & strValue & "(" & k & ")").value("CurrentUnits")
                        strOnePath = strRouteType & strValue & "(" & k & ")"
                        UpdateMeasTimeAndValue(oMeasurement, k, strOnePath, CStr(dTimeiRow), strCell)
                        strOnePath = strRouteType & strValue & "(" & iTypeCount + 1 & ")"
                        UpdateMeasTimeAndValue(oMeasurement, iTypeCount + 1, strOnePath, strOneMeasValue, strOneMeasValue1)

                    End If

                End If
            Next
            Exit Sub
        Catch ex As Exception
            Dim strError As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & strError)
        End Try

    End Sub

#Region "Updating measurement data"

    ''' <summary>
    ''' Does nothing while bPasting is True; AbortThreadUpdating has the same test, so starts and
    ''' stops stay matched.
    ''' </summary>
    Private Sub StartThreadUpdating()
        'Per user request.
        If bPasting Then Exit Sub

        StartThread()
    End Sub

    Private Sub StartThread()
        ' Each call replaces SavingThread. ShowDialog then blocks the new thread until CloseIt
        ' closes the form.
        SavingThread = New Thread(AddressOf SavingThreadProc)
        SavingThread.Start()
    End Sub

    Private Sub SavingThreadProc()
        frm = New dlgPromptInfo()
        frm.ShowInTaskbar = False
        frm.lbStatus.Text = "Updating measurement data to engine..."
        frm.StartPosition = FormStartPosition.CenterScreen
        frm.ShowDialog()

    End Sub    'SavingThreadProc


    Private Sub AbortThreadUpdating()
        'Per user request.
        If bPasting Then Exit Sub

        AbortThread()
    End Sub

    ''' <summary>
    ''' Clearing SavingThread makes a second call do nothing. If frm has no handle yet, the Invoke
    ''' is skipped and only the thread is aborted.
    ''' </summary>
    Private Sub AbortThread()
        If Not SavingThread Is Nothing Then
            ' The dialog is closed on the thread that owns it before that thread is stopped.
            If Not frm Is Nothing AndAlso frm.IsHandleCreated Then
                frm.Invoke(New System.Windows.Forms.MethodInvoker(AddressOf CloseIt))
            End If
            SavingThread.Abort()
            SavingThread = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Runs on the dialog's thread through Invoke; setting frm to Nothing makes a repeated call do
    ''' nothing.
    ''' </summary>
    Private Sub CloseIt()
        If Not frm Is Nothing Then
            frm.Close()
            frm.Dispose()
            frm = Nothing
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Sets slot i's units to Tunit, writes strTime converted by CDbl, and includes the point. If
    ''' CDbl fails on non-numeric text, the units change has already happened and the error goes to
    ''' the message box.
    ''' </summary>
    Private Sub UpdateExpeTimeUnit(ByVal i As Integer, ByVal strTime As String)
        Try
            oExperiment.Times(i).units("CurrentUnits") = Tunit
            oExperiment.Times(i).value("CurrentUnits") = CDbl(strTime)
            oExperiment.ExcludeFromExperiment(i).value = False
        Catch ex As Exception
            Dim strError As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & strError)
        End Try

    End Sub

    ''' <summary>
    ''' Re-labels each stored time with strUnit. The value is read before the units change and the
    ''' same value is written back afterwards.
    ''' </summary>
    Private Sub UpdateMultiExpeTime(ByVal iSum As Integer, ByVal strUnit As String)
        Try
            ControlContext.DisableIncrementalUpdate()
            Dim strtime As Object
            For i As Integer = 1 To oExperiment.Npts.value
                strtime = oExperiment.Times(i).value("CurrentUnits")
                oExperiment.Times(i).units("CurrentUnits") = strUnit
                oExperiment.Times(i).Value("CurrentUnits") = strtime
            Next

            ControlContext.EnableIncrementalUpdate()

        Catch ex As Exception
            Dim strError As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & strError)
        End Try

    End Sub


    ''' <summary>
    ''' Removes one point by copying each slot i + 1 into slot i, time and exclusion flag both, for
    ''' i from iBegin to iEnd, then decrementing Npts. For example, with Npts = 5, iBegin = 2 and
    ''' iEnd = 4, slots 2 to 4 take the contents of 3 to 5 and Npts becomes 4. Every shifted time is
    ''' written in Tunit.
    ''' </summary>
    Private Sub UpdateMultiExpeTimeByDelete(ByVal iBegin As Integer, ByVal iEnd As Integer)
        Try

            ControlContext.DisableIncrementalUpdate()
            For i As Integer = iBegin To iEnd
                oExperiment.Times(i).units("CurrentUnits") = Tunit
                oExperiment.Times(i).value("CurrentUnits") = oExperiment.Times(i + 1).value("CurrentUnits")

                oExperiment.ExcludeFromExperiment(i).value = oExperiment.ExcludeFromExperiment(i + 1).value

            Next
            oExperiment.Npts.value = oExperiment.Npts.value - 1
            ControlContext.EnableIncrementalUpdate()

        Catch ex As Exception
            Dim strError As String = ex.Message & vbCrLf & ex.Source & vbCrLf & ex.StackTrace
            Utils.ABMMsgBox("Unhandled exception: " & vbCrLf & strError)
        End Try

    End Sub
End Class 'ctlExperiment
