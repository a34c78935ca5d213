Imports IRead = TeldeVio.Protection.CoGs.IMachineLoadCoGCalculator.IRead
Imports TeldeVio.Utilities
Imports TeldeVio.DataFiles.Tipping
Imports TeldeVio.DataFiles.Tipping.TippingTypes
Namespace TeldeVio.Protection.MaxCapacity
''' <summary>
''' Works out the tip load between two tipping calibration records, using either the radius method
''' or the 2D line method. It also notes whether either record is hydraulically limited.
''' </summary>
Public Class InterpolatorPair : Implements TeldeVio.Utilities.IInterpolatorPair

    ''' <summary>
    ''' The radius method is the default until IsRadiusInterpolationMethod sets it otherwise.
    ''' </summary>
    Private _radiusMethodEnabled As Boolean = True
    Private ReadOnly _calculatedCoGs As IRead
    ''' <summary>
    ''' This flag only ever goes from False to True in this class. Callers must reset it through the
    ''' setter before each new calculation.
    ''' </summary>
    Private _isHydraulicallyLimited As Boolean = False

    Public Sub New(ByVal calculatedCoGs As IRead)
        _calculatedCoGs = calculatedCoGs
    End Sub

    Public WriteOnly Property IsRadiusMethod()
        Set(ByVal value)
            ' The property is untyped, so the value goes through CBool and any value CBool can
            ' convert is accepted.
            _radiusMethodEnabled = CBool(value)
        End Set
    End Property

    Public Property IsHydraulicallyLimited As Boolean Implements IInterpolatorPair.IsHydraulicallyLimited
        Get
            Return _isHydraulicallyLimited
        End Get
        Set(ByVal value As Boolean)
            _isHydraulicallyLimited = value
        End Set
    End Property

    'This is the harmless cut down version
    'that is needed to replace the frame value with the haz info related to a hydraulic limit.
    Public Function InterpolatePair(ByVal values As System.Collections.Generic.IList(Of Double), ByVal lowRecord As IInterpolationRecord, _
        ByVal highRecord As IInterpolationRecord) As Double Implements IInterpolatorPair.InterpolatePair
        ' Both records must be TippingTableRecord or the cast throws. Or evaluates both casts, and
        ' either hydraulic limit sets the flag.
        If DirectCast(highRecord, TippingTableRecord).HydraulicallyLimited Or DirectCast(lowRecord, TippingTableRecord).HydraulicallyLimited Then _isHydraulicallyLimited = True
        Return InterpolatePair(values, DirectCast(lowRecord, TippingTableRecord).TippingCalibrationRecord, DirectCast(highRecord, TippingTableRecord).TippingCalibrationRecord)
    End Function


    Private Function InterpolatePair(ByVal values As System.Collections.Generic.IList(Of Double), ByVal low As TippingCalibrationRecord, _
        ByVal high As TippingCalibrationRecord) As Double

        'can the line offset zeroes be meaningfully replaced
        '  with  the CraneCog.Mass value?
        If low.Tipload = 0 Or high.Tipload = 0 Then
            ' A zero tip load in either record makes the capacity zero.
            Return 0
        End If
        Dim tipLoad As Double
        If _radiusMethodEnabled Then
            tipLoad = ComputeTipLoadRadiusMethod(values, low, high)
        Else
            tipLoad = ComputeTipLoad2DMethod(low, high)

        End If

        Return tipLoad
    End Function


    Private Function ComputeTipLoad2DMethod(ByVal low As TippingCalibrationRecord, ByVal high As TippingCalibrationRecord) As Double

        Dim den As Double
        Dim num As Double
        Dim t As Double

        ' 99999 is the no-limit result. It is returned when den is zero, which happens when the
        ' load CoG lies on the line through the two records.
        Const infinity As Double = 99999

        Dim tipLoad As Double = infinity
        den = (high.LineZ - low.LineZ) * (_calculatedCoGs.LoadCog.X - low.LineX) - _
            (high.LineX - low.LineX) * (_calculatedCoGs.LoadCog.Z - low.LineZ)

        'equating the average tipload line with the line connecting the 40 and 50 tonne 
        '  radius lines, solve for the radius at which that average line crosses the crane line
        'OR, what would have to be the total mass of the load in order to produce
        '   the current moment offset
        If den <> 0 Then
            num = (high.LineX - low.LineX) * (_calculatedCoGs.CraneCog.Z - low.LineZ) - _
            (high.LineZ - low.LineZ) * (_calculatedCoGs.CraneCog.X - low.LineX)
            ' Gives the load that balances the crane moment about the tipping line. Example: low
            ' (0,0), high (0,2), load X 4, crane X -2 gives den 8, num 4, t 0.5, and a crane mass
            ' of 40 gives 20.
            t = num / den

            If t > 0 Then
                tipLoad = t * _calculatedCoGs.CraneCog.Mass
            Else
                ' The load cog has exceeded where the radius lines meet
                '  therefore the tipload limit is zero
                tipLoad = 0
            End If
        End If
        Return tipLoad
    End Function


    Private Function ComputeTipLoadRadiusMethod(ByVal values As System.Collections.Generic.IList(Of Double), ByVal low As TippingCalibrationRecord, _
        ByVal high As TippingCalibrationRecord) As Double

        Dim largePoint As VerticalPoint
        Dim smallPoint As VerticalPoint
        Dim infPoint As VerticalPoint
        Dim intersection As VerticalPoint

        Dim radiusBC As Double
        Dim radiusProduct As Double
        Const infinity As Double = 99999

        Dim tipLoad As Double = infinity
        ' Do not allow this if the load cog is actually zero (it shouldn't be however)
        If _calculatedCoGs.LoadCoGr = 0 Then Return tipLoad

        ' Is low less than the cog radius? If so check high
        If low.LineR < _calculatedCoGs.LoadCoGr And high.LineR < _calculatedCoGs.LoadCoGr Then

            ' Calculate the ratio of line durings the cog for both the high and low radii
            radiusBC = (_calculatedCoGs.CraneCoGr - low.LineR) / (low.LineR - _calculatedCoGs.LoadCoGr)
            ' Example: crane radius -2, line radius 0, load radius 4 gives (-2-0)/(0-4) = 0.5, so
            ' a crane mass of 40 gives 20.
            radiusProduct = (_calculatedCoGs.CraneCoGr - high.LineR) / (high.LineR - _calculatedCoGs.LoadCoGr)


            If low.LineR = high.LineR Then
                tipLoad = _calculatedCoGs.CraneCog.Mass * radiusBC
            Else
                ' Establish the vertical points to find the tipload line intersection, multiply by very large number to ensure we get to the boundary of the load chart
                smallPoint = New VerticalPoint(radiusBC * TrigCache.Sine(low.Slew * SharedSystemTypes.Degtorad), radiusBC * TrigCache.Cosine(low.Slew * SharedSystemTypes.Degtorad))
                largePoint = New VerticalPoint(radiusProduct * TrigCache.Sine(high.Slew * SharedSystemTypes.Degtorad), radiusProduct * TrigCache.Cosine(high.Slew * SharedSystemTypes.Degtorad))
                ' The last element of values is taken as the slew in degrees, so values must not
                ' be empty.
                infPoint = New VerticalPoint(infinity * TrigCache.Sine(values(values.Count - 1) * SharedSystemTypes.Degtorad), infinity * TrigCache.Cosine(values(values.Count - 1) * SharedSystemTypes.Degtorad))
                ' Find the intersection and multiply the vector between the two points by the total mass to get the tiploaded capicty

                intersection = Utilities.Math.LineLineIntersection(smallPoint, largePoint, New VerticalPoint(0.0, 0.0), infPoint)
                tipLoad = _calculatedCoGs.CraneCog.Mass * System.Math.Sqrt(intersection.X ^ 2 + intersection.Y ^ 2)
            End If

        End If
        Return tipLoad

    End Function


End Class
End Namespace
