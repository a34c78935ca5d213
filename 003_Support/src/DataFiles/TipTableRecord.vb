Option Strict On

Namespace DataFiles
  Public Module TipTableRecord

    Public Structure TippingCalibrationRecord
      ' ensure variables are in same order as controller code file.


      Public IsRoad As Integer
      ''' <summary>
      ''' EnumAxleLockState is Integer-based, so this field is the same size as IsRoad.
      ''' </summary>
      Public AxleLock As EnumAxleLockState
      Public Slew As Double
      Public Cant As Double
      Public Grad As Double
      Public Tipload As Double
      Public Stub As Double
      Public Fore As Double
      Public Dipper As Double
      Public HydLimit As Integer
      Public LineZ As Double
      Public LineX As Double
      Public LineR As Double

      ''' <summary>
      ''' The date is held as a String. No format is checked or parsed here.
      ''' </summary>
      Public [Date] As String
      Public NominalCant As Double 'New to Support - Note that this is not from tip18NetLib
      Public NominalGrad As Double 'New to Support - Note that this is not from tip18NetLib
      Public NominalSlew As Double 'New to Support - Note that this is not from tip18NetLib

    End Structure

  End Module

End Namespace
