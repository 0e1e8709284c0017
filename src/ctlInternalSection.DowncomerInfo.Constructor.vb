Partial Friend Class ctlInternalSection
    Partial Friend Class DowncomerInfo

        Public Delegate Sub BoundsErrorEventHandler(ByVal theVar As String, ByVal theValue As String, ByVal theLower As String, ByVal theUpper As String, ByVal theUnits As String)
        Public Delegate Sub InvalidErrorEventHandler(ByVal theVar As String, ByVal theValue As String)
        Public Delegate Sub RefreshEventHandler()

        ''' <summary>
        ''' One downcomer row of the Downcomers table. The model keeps each downcomer dimension
        ''' (theVarPath, e.g. "TDCClr") of the section at theRoute as one value per downcomer
        ''' position: theVarPath("Side"), theVarPath("Center") and theVarPath("OffCenter"). Each
        ''' value is bounded above by the tray spacing (Ht) or the tray diameter (D) of the same
        ''' section, as theUpperLimitSpec ("Spacing" or "Diameter") says.
        ''' </summary>
        Public Sub New(ByVal theContext As Object, ByVal theRoute As String, ByVal theVarPath As String, ByVal theUpperLimitSpec As String)
            mvarRoute = theRoute
            mvarVarPath = theVarPath
            UpperLimitSpec = theUpperLimitSpec

            Dim path As String = theRoute & "." & theVarPath
            mvarSideObj = theContext.resolve(path & "(""Side"")")
            mvarCenterObj = theContext.resolve(path & "(""Center"")")
            mvarOffCenterObj = theContext.resolve(path & "(""OffCenter"")")
            mvarSpacingObj = theContext.resolve(theRoute & ".Ht")
            mvarDiameterObj = theContext.resolve(theRoute & ".D")

            mvarDescription = mvarSideObj.Description
            mvarUOMRange = UnitList(mvarSideObj)
            mvarCenterUOMRange = UnitList(mvarCenterObj)
            mvarOffCenterUOMRange = UnitList(mvarOffCenterObj)

            mvarSideUOM = mvarSideObj.Units
            mvarCenterUOM = mvarCenterObj.Units
            mvarOffCenterUOM = mvarOffCenterObj.Units
            mvarSide = ShownValue(mvarSideObj)
            mvarCenter = ShownValue(mvarCenterObj)
            mvarOffCenter = ShownValue(mvarOffCenterObj)
        End Sub

        Private Shared Function UnitList(ByVal theObj As Object) As String()
            Dim units As New List(Of String)
            For Each unit As Object In theObj.ValidValues("Units")
                units.Add(CStr(unit))
            Next
            Return units.ToArray()
        End Function

        ''' <summary>
        ''' The value in its current units; 1.0E+35 and above (unset) shows blank, as in the setters.
        ''' </summary>
        Private Shared Function ShownValue(ByVal theObj As Object) As String
            Dim value As Double = CDbl(theObj.Value("CurrentUnits"))
            If value < 1.0E+35 Then
                Return Utilities.FormatValue(value)
            End If
            Return ""
        End Function

    End Class
End Class
