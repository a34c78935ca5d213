' Works out the tipping-limit load for a pair of bracketing tipping-calibration records, using the
' machine and load centres of gravity read from the injected calculator. The public
' InterpolatePair reads the hydraulic-limit flags of both records, then passes their calibration
' records to a private overload. That overload returns zero if either tip load is zero. Otherwise
' it runs the radius method or the 2D line method, depending on the flag set through
' IsRadiusMethod.
Namespace MachineModel.Protection.MaxCapacity
Public Class InterpolatorPair
    Implements Interfaces.Utilities.IInterpolatorPair

#Region "Fields"
    ''' <summary>
    ''' Defaults to the radius method until IsRadiusMethod is written.
    ''' </summary>
    Private _radiusMethodEnabled As Boolean = True
    ReadOnly _calculatedCoGs As CoGs.IMachineLoadCoGCalculator.IRead
    ''' <summary>
    ''' Latches True and is only set back through the IsHydraulicallyLimited setter, so a caller
    ''' reusing this instance must clear it between evaluations.
    ''' </summary>
    Private _isHydraulicallyLimited As Boolean = False
#End Region

#Region "Construction and Destruction"
    Public Sub New(ByVal calculatedCoGs As CoGs.IMachineLoadCoGCalculator.IRead)
        _calculatedCoGs = calculatedCoGs
    End Sub

#End Region
    Public WriteOnly Property IsRadiusMethod As Object Implements Interfaces.Utilities.IInterpolatorPair.IsRadiusMethod
        Set(value As Object)
            _radiusMethodEnabled = value
        End Set
    End Property
    Public Property IsHydraulicallyLimited As Boolean Implements Interfaces.Utilities.IInterpolatorPair.IsHydraulicallyLimited
        Get
            Return _isHydraulicallyLimited
        End Get
        Set(ByVal value As Boolean)
            _isHydraulicallyLimited = value
        End Set
    End Property

    Public Function InterpolatePair(values As IList(Of Double), lowRecord As StaticDataInterfaces.IInterpolationRecord, highRecord As StaticDataInterfaces.IInterpolationRecord) As Double _
        Implements Interfaces.Utilities.IInterpolatorPair.InterpolatePair

        ' CType throws if either record is not a TippingTableRecord. A pair counts as limited only
        ' when both ends are.
        If (CType(highRecord, TipDataStore.TippingTableRecord).HydraulicallyLimited And CType(lowRecord, TipDataStore.TippingTableRecord).HydraulicallyLimited) Then
            _isHydraulicallyLimited = True
        End If

        Return InterpolatePair(values, CType(lowRecord, TipDataStore.TippingTableRecord).TippingCalibrationRecord, CType(highRecord, TipDataStore.TippingTableRecord).TippingCalibrationRecord)
    End Function

    Private Function InterpolatePair(values As IList(Of Double), low As Support.DataFiles.TipTableRecord.TippingCalibrationRecord, high As Support.DataFiles.TipTableRecord.TippingCalibrationRecord) As Double
        ' A zero tip load at either end gives zero capacity before any geometry is evaluated.
        If (low.Tipload = 0 Or high.Tipload = 0) Then
            Return 0.0
        End If

        If (_radiusMethodEnabled) Then
            Return ComputeTipLoadRadiusMethod(values, low, high)
        End If

        Return ComputeTipLoad2DMethod(low, high)
    End Function

    Private Function ComputeTipLoad2DMethod(low As Support.DataFiles.TipTableRecord.TippingCalibrationRecord, high As Support.DataFiles.TipTableRecord.TippingCalibrationRecord) As Double
        ' Stays 99999 when d is zero, that is when the load CoG lies on the low-high line or the
        ' two line points coincide.
        Dim result As Double = 99999

        ' d is the 2D cross product of the line direction (high minus low, in X and Z) with the
        ' vector from the low point to the load CoG. It is a signed measure of the load's distance
        ' from the line.
        Dim d As Double = (high.LineZ - low.LineZ) * (_calculatedCoGs.LoadCog.X - low.LineX) - (high.LineX - low.LineX) * (_calculatedCoGs.LoadCog.Z - low.LineZ)
        If d <> 0 Then
            ' c is the crane CoG's signed distance divided by the load's, with the sign flipped so
            ' that opposite sides of the line give a positive value. Example: a line from (0,0) to
            ' (0,1), load at X=3 and crane at X=-1 give d=3 and c=1/3. With a crane mass of 3000
            ' the result is 1000, which balances 3000×1 against 1000×3.
            Dim c As Double = ((high.LineX - low.LineX) * (_calculatedCoGs.CraneCog.Z - low.LineZ) - (high.LineZ - low.LineZ) * (_calculatedCoGs.CraneCog.X - low.LineX)) / d

            ' A crane CoG on the same side as the load, or on the line, gives no restoring moment,
            ' so the capacity is zero.
            If c > 0 Then
                result = c * _calculatedCoGs.CraneCog.Mass
            Else
                result = 0.0
            End If
        End If
        Return result
    End Function

    Private Function ComputeTipLoadRadiusMethod(values As IList(Of Double), low As Support.DataFiles.TipTableRecord.TippingCalibrationRecord, high As Support.DataFiles.TipTableRecord.TippingCalibrationRecord) As Double

        Dim result As Double = 99999
        ' A zero load radius, or either tipping radius at or beyond the load radius, leaves the
        ' 99999 default.
        If (_calculatedCoGs.LoadCoGr <> 0) Then
            If ((low.LineR < _calculatedCoGs.LoadCoGr) And (high.LineR < _calculatedCoGs.LoadCoGr)) Then

                ' Moment-arm ratio about the low record's tipping radius. Example: crane radius
                ' 0.5, line radius 2 and load radius 5 give (-1.5)/(-3)=0.5, so a 4000 crane mass
                ' yields 2000.
                Dim dwx3 As Double = (_calculatedCoGs.CraneCoGr - low.LineR) / (low.LineR - _calculatedCoGs.LoadCoGr)
                Dim dwx6 As Double = (_calculatedCoGs.CraneCoGr - high.LineR) / (high.LineR - _calculatedCoGs.LoadCoGr)
                ' With equal radii, both ratios are equal and no slew interpolation is needed.
                If (low.LineR = high.LineR) Then
                    result = _calculatedCoGs.CraneCog.Mass * dwx3
                Else
                    ' Each ratio is laid out as a point along its record's slew angle. The degree
                    ' value is converted to radians for Sin and Cos.
                    Dim p1 As Support.VerticalPoint = New Support.VerticalPoint(dwx3 * Math.Sin(low.Slew * 0.017453292519943295), dwx3 * Math.Cos(low.Slew * 0.017453292519943295))
                    Dim p4 As Support.VerticalPoint = New Support.VerticalPoint(dwx6 * Math.Sin(high.Slew * 0.017453292519943295), dwx6 * Math.Cos(high.Slew * 0.017453292519943295))
                    ' The last entry of values is used as an angle in degrees, so values must not
                    ' be empty. A long ray from the origin (p2) along it is intersected with the
                    ' line through p1 and p4.
                    Dim p5 As Support.VerticalPoint = New Support.VerticalPoint(99999 * Math.Sin(values(values.Count - 1) * 0.017453292519943295), 99999 * Math.Cos(values(values.Count - 1) * 0.017453292519943295))
                    Dim p2 As Support.VerticalPoint = New Support.VerticalPoint(0, 0)
                    Dim intpt1 As Support.VerticalPoint = Support.Math.LineLineIntersection(p1, p4, p2, p5)

                    ' The intersection's distance from the origin is the interpolated ratio at
                    ' that angle, scaled by the crane mass.
                    result = _calculatedCoGs.CraneCog.Mass * Math.Sqrt(intpt1.X ^ 2.0 + intpt1.Y ^ 2.0)
                End If
            End If
        End If

        Return result
    End Function

End Class
End Namespace
