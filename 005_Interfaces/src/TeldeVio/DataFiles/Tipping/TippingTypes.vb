' Wraps one tipping calibration entry in TippingTableRecord so it can serve as an
' IInterpolationRecord. GetValue reads cant, grad and slew as axes 0, 1 and 2, and Load reads the
' tipload. Further properties decode the integer codes for road, stabiliser and hydraulic limit.
' The TippingTypes module holds the calibration structure, the axis count NoDimensions that bounds
' both index lookups, and the file-type constants. Because TippingCalibrationRecord is a
' structure, each record holds its own copy of the data, and Clone builds a separate instance with
' every field copied.
Imports TeldeVio.Utilities
Namespace TeldeVio.DataFiles.Tipping
Public Class TippingTableRecord
    Implements IInterpolationRecord

    ''' <summary>
    ''' The field initialiser gives every record a default calibration. The parameterless
    ''' constructor relies on it, and CloneMe overwrites it field by field.
    ''' </summary>
    Private _tippingCalibration As TippingTypes.TippingCalibrationRecord = New TippingTypes.TippingCalibrationRecord()

    Public Sub New()

    End Sub

    ''' <summary>
    ''' The structure is copied on assignment, so later changes to the caller's variable do not
    ''' reach this record.
    ''' </summary>
    Public Sub New(ByVal tippingCalibration As TippingTypes.TippingCalibrationRecord)
        _tippingCalibration = tippingCalibration
    End Sub

    ''' <summary>
    ''' Returns a copy of the structure, so assigning to fields of the returned value leaves the
    ''' stored calibration unchanged.
    ''' </summary>
    Public ReadOnly Property TippingCalibrationRecord() As TippingTypes.TippingCalibrationRecord
        Get
            Return _tippingCalibration
        End Get
    End Property

    Public ReadOnly Property HydraulicallyLimited() As Integer
        Get
            ' Yields -1 (the integer value of True in Visual Basic) only when HydLimit is exactly
            ' 1. Any other code, such as 0 or 2, gives 0.
            Return If(_tippingCalibration.HydLimit = 1, -1, 0)
        End Get
    End Property

    ''' <summary>
    ''' IsRoad is a code rather than a flag: 1 means road here and 2 means stabiliser below. At most
    ''' one of the two properties is True, and a value such as 0 makes both False.
    ''' </summary>
    Public ReadOnly Property IsForRoad() As Boolean
        Get
            Return _tippingCalibration.IsRoad = 1
        End Get
    End Property

    Public ReadOnly Property IsForStabiliser() As Boolean
        Get
            Return _tippingCalibration.IsRoad = 2
        End Get
    End Property

    Public ReadOnly Property AxleLockState() As SharedSystemTypes.EnumAxleLockState
        Get
            Return _tippingCalibration.AxleLock
        End Get
    End Property

    ''' <summary>
    ''' Maps the axis index to Cant (0), Grad (1) or Slew (2). An index of 3 or more throws, while a
    ''' negative index matches no case and returns 0.0.
    ''' </summary>
    Public Function GetValue(ByVal index As Integer) As Double Implements IInterpolationRecord.GetValue
        Dim retval As Double = 0.0

        If index >= TippingTypes.NoDimensions Then
            Throw New BadRequest("Index too deep")
        End If

        Select Case index
            Case 0
                retval = _tippingCalibration.Cant
                Exit Select
            Case 1
                retval = _tippingCalibration.Grad
                Exit Select
            Case 2
                retval = _tippingCalibration.Slew
                Exit Select
        End Select

        Return retval
    End Function

    ''' <summary>
    ''' Uses the same index scheme as GetValue but reads the nominal fields. It is not part of the
    ''' interface, so callers need a TippingTableRecord reference to reach it.
    ''' </summary>
    Public Function GetNominalValue(ByVal index As Integer) As Double
        Dim retval As Double = 0.0

        If index >= TippingTypes.NoDimensions Then
            Throw New BadRequest("Index too deep")
        End If

        Select Case index
            Case 0
                retval = _tippingCalibration.NominalCant
                Exit Select
            Case 1
                retval = _tippingCalibration.NominalGrad
                Exit Select
            Case 2
                retval = _tippingCalibration.NominalSlew
                Exit Select
        End Select

        Return retval
    End Function

    Public ReadOnly Property Load() As Double
        Get
            Return _tippingCalibration.Tipload
        End Get
    End Property

    Public Function Clone() As IInterpolationRecord Implements IInterpolationRecord.Clone
        Return CloneMe()
    End Function

    Private Function CloneMe() As TippingTableRecord
        ' Creating the runtime type keeps the clone's class for derived types, which then need a
        ' public parameterless constructor. Only the calibration is copied afterwards.
        Dim newTippingTableRecord = CType(Activator.CreateInstance(Me.GetType()), TippingTableRecord)

        ' Fields are copied one at a time, so a field added to TippingCalibrationRecord keeps its
        ' default in clones until a line is added here. Date shares the same immutable string.
        newTippingTableRecord._tippingCalibration.IsRoad = _tippingCalibration.IsRoad
        newTippingTableRecord._tippingCalibration.AxleLock = _tippingCalibration.AxleLock
        newTippingTableRecord._tippingCalibration.NominalCant = _tippingCalibration.NominalCant
        newTippingTableRecord._tippingCalibration.NominalGrad = _tippingCalibration.NominalGrad
        newTippingTableRecord._tippingCalibration.NominalSlew = _tippingCalibration.NominalSlew
        newTippingTableRecord._tippingCalibration.Slew = _tippingCalibration.Slew
        newTippingTableRecord._tippingCalibration.Cant = _tippingCalibration.Cant
        newTippingTableRecord._tippingCalibration.Grad = _tippingCalibration.Grad
        newTippingTableRecord._tippingCalibration.Tipload = _tippingCalibration.Tipload
        newTippingTableRecord._tippingCalibration.Stub = _tippingCalibration.Stub
        newTippingTableRecord._tippingCalibration.Fore = _tippingCalibration.Fore
        newTippingTableRecord._tippingCalibration.Dipper = _tippingCalibration.Dipper
        newTippingTableRecord._tippingCalibration.HydLimit = _tippingCalibration.HydLimit
        newTippingTableRecord._tippingCalibration.LineZ = _tippingCalibration.LineZ
        newTippingTableRecord._tippingCalibration.LineX = _tippingCalibration.LineX
        newTippingTableRecord._tippingCalibration.LineR = _tippingCalibration.LineR
        newTippingTableRecord._tippingCalibration.Date = _tippingCalibration.Date

        Return newTippingTableRecord
    End Function

    ''' <summary>
    ''' Private, so code outside TippingTableRecord can catch it only as a general Exception.
    ''' </summary>
    Private Class BadRequest
        Inherits Exception

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class
End Class

Public Module TippingTypes
    ''' <summary>
    ''' Upper bound for the index checks in GetValue and GetNominalValue. Raising it without adding
    ''' a Select Case branch makes the new index return 0.0.
    ''' </summary>
    Public Const NoDimensions As Integer = 3 'Cant, Slope and Slew

    ''' <summary>
    ''' The one-wheel and two-wheel tables map to the radial and luff-luff file types, and the Cwt
    ''' pair below maps to the counterweight-in variants.
    ''' </summary>
    Public Const OneWheelFileType As SharedSystemTypes.EFileTypes = SharedSystemTypes.EFileTypes.ETippingCalibrationRadial
    Public Const TwoWheelFileType As SharedSystemTypes.EFileTypes = SharedSystemTypes.EFileTypes.ETippingCalibrationLuffLuff

    Public Const OneWheelFileTypeCwt As SharedSystemTypes.EFileTypes = SharedSystemTypes.EFileTypes.ETippingCalibrationCWInRadial
    Public Const TwoWheelFileTypeCwt As SharedSystemTypes.EFileTypes = SharedSystemTypes.EFileTypes.ETippingCalibrationCWInLuffLuff

    ''' <summary>
    ''' A value type with public fields, so copies are independent. The default instance has 0 in
    ''' every numeric and enum field and Nothing for Date.
    ''' </summary>
    Public Structure TippingCalibrationRecord
        ''' <summary>
        ''' Read only through the codes 1 and 2 in IsForRoad and IsForStabiliser.
        ''' </summary>
        Public IsRoad As Integer
        Public AxleLock As SharedSystemTypes.EnumAxleLockState
        Public Slew As Double
        Public Cant As Double
        Public Grad As Double
        Public Tipload As Double
        Public Stub As Double
        Public Fore As Double
        Public Dipper As Double
        ''' <summary>
        ''' Compared with 1 by HydraulicallyLimited.
        ''' </summary>
        Public HydLimit As Integer
        Public LineZ As Double
        Public LineX As Double
        Public LineR As Double
        Public [Date] As String

        ''' <summary>
        ''' Nominal axis values, read by GetNominalValue in the same 0 to 2 order.
        ''' </summary>
        Public NominalCant As Double
        Public NominalGrad As Double
        Public NominalSlew As Double
    End Structure
End Module
End Namespace
