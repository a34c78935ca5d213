Imports System.IO
Imports TeldeVio.DataFiles
Imports TeldeVio.Protection.LiftPlan

''' <summary>
''' planner.dat in the working folder: the machine and the checksum of the startup text it was saved
''' for. A file saved for another machine does not read, and a startup text changed since it was
''' saved gives a checksum error.
''' </summary>
Public Class PlannerFile
  Private Const FileName As String = "planner.dat"
  Private ReadOnly _dataAccess As IPlannerDataAccess
  Private _checksum As UShort
  Private _savedChecksum As UShort

  Public Sub New(ByVal dataAccess As IPlannerDataAccess)
    _dataAccess = dataAccess
  End Sub

  Private ReadOnly Property FilePath() As String
    Get
      Return Path.Combine(Directory.GetCurrentDirectory(), FileName)
    End Get
  End Property

  Private ReadOnly Property Machine() As String
    Get
      Return _dataAccess.Make & " " & _dataAccess.Model & " " & _dataAccess.SerialNumber
    End Get
  End Property

  ''' <summary>
  ''' CRC16 of the text's character codes, the checksum the data files use.
  ''' </summary>
  Public Sub CalculateChecksum(ByVal text As String)
    _checksum = 0
    For Each character As Char In text
      _checksum = SerializeDeserialize.GetCrc16Result(AscW(character), _checksum)
    Next
  End Sub

  Public ReadOnly Property Exists() As Boolean
    Get
      Return File.Exists(FilePath)
    End Get
  End Property

  ''' <summary>
  ''' False when the file cannot be read or was saved for another machine.
  ''' </summary>
  Public Function Read() As Boolean
    Try
      Dim lines As String() = File.ReadAllLines(FilePath)
      If lines.Length < 2 OrElse lines(0) <> Machine Then Return False
      _savedChecksum = Convert.ToUInt16(lines(1), 16)
      Return True
    Catch ex As Exception
      Return False
    End Try
  End Function

  Public ReadOnly Property IsCheckSumError() As Boolean
    Get
      Return _savedChecksum <> _checksum
    End Get
  End Property

  Public Sub Save()
    File.WriteAllLines(FilePath, {Machine, _checksum.ToString("X4")})
  End Sub
End Class
