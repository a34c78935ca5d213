' Loads the machine data files once at construction, then runs lift-plan searches and maximum
' height/radius queries on background threads. FindLifts and GetMaxHeightRadius return at once;
' each result arrives later through the LiftResult or MaxHeightRadius event, raised on the
' calculation thread. Progress events from the lift plan are passed straight through. Each thread
' receives its conditions through a thread-static field that it sets itself, and _calculationLock
' runs calculations on the shared lift plan one at a time.
Imports System.Threading
Imports TeldeVio.Protection.LiftPlan
Imports TeldeVio.DataFiles
Imports TeldeVio.Protection.BackStability
Imports TeldeVio.DataFiles.Tipping
Imports TeldeVio.Protection.OutRigger

Public Class LiftPlanWorker
  Public Event Progress(ByVal percentage As Integer)
  Public Event LiftResult(ByVal liftResult As LiftPlanTypes.LiftResult)
  Public Event MaxHeightRadius(ByVal maxHeightRadius As LiftPlanTypes.MaxHeightRadius)
  Private ReadOnly _lock As Object
  Private ReadOnly _calculationLock As New Object
  Private _calculateThread As Thread
  ''' <summary>
  ''' ThreadStatic gives each thread its own copy, so a second request cannot overwrite the
  ''' conditions of a thread already started.
  ''' </summary>
  <ThreadStatic()> Private Shared _liftConditions As LiftPlanTypes.LiftConditions
  Private _liftPlanFactory As LiftPlanFactory = Nothing
  Private _plannerDataAccess As PlannerDataAccess = Nothing
  Private _fileFunctions As PlannerFileLoader

  Public Sub New()
    ' MakeLiftPlan must run first, because the handler needs the factory it creates. It throws
    ' DataFileLoadException when the files fail to load, so no worker is built.
    MakeLiftPlan()
    AddHandler _liftPlanFactory.GetLiftPlan.Progress, AddressOf SendProgress
    _lock = New Object
  End Sub

  Public Sub FindLifts(ByVal liftConditions As LiftPlanTypes.LiftConditions)
    CreateAndStartThread(liftConditions, New ThreadStart(AddressOf CalculateLiftPlan))
  End Sub

  Private Sub CalculateLiftPlan()
    ' Read on the calculation thread, which has just set it inside the lambda in
    ' CreateAndStartThread.
    Dim liftConditions = _liftConditions
    SyncLock _calculationLock
      Dim result = _liftPlanFactory.GetLiftPlan.FindLifts(liftConditions)
      ' Raised inside the lock on this background thread, so handlers run there and the next
      ' calculation waits until they return.
      RaiseEvent LiftResult(result)
    End SyncLock
  End Sub

  Public Sub GetMaxHeightRadius(ByVal liftConditions As LiftPlanTypes.LiftConditions)
    CreateAndStartThread(liftConditions, New ThreadStart(AddressOf CalculateMaxHeightRadius))
  End Sub

  Private Sub CalculateMaxHeightRadius()
    Dim liftConditions = _liftConditions
    SyncLock _calculationLock
      Dim result = _liftPlanFactory.GetLiftPlan.GetMaxHeightRadius(liftConditions)
      RaiseEvent MaxHeightRadius(result)
    End SyncLock
  End Sub

  ''' <summary>
  ''' Each call starts a new thread without stopping an earlier one; the threads share one lift plan,
  ''' so each waits on _calculationLock until the one before has finished. _calculateThread refers only to the latest.
  ''' </summary>
  Private Sub CreateAndStartThread(ByVal liftConditions As LiftPlanTypes.LiftConditions, ByVal threadDelegate As ThreadStart)
    SyncLock _lock
      _calculateThread = New Thread(Sub()
                                      ' Set on the new thread itself, because a thread-static
                                      ' value written on the calling thread would not be visible
                                      ' here.
                                      _liftConditions = liftConditions
                                      threadDelegate()
                                    End Sub)
      _calculateThread.IsBackground = True
      ' As a background thread it does not keep the process alive, and the lower priority makes it
      ' yield to normal-priority threads.
      _calculateThread.Priority = ThreadPriority.BelowNormal
      _calculateThread.Name = "CalculateThread"
      _calculateThread.Start()
    End SyncLock
  End Sub

  Public ReadOnly Property PlannerDataAccess() As IPlannerDataAccess
    Get
      Return _plannerDataAccess
    End Get
  End Property

  Private Sub SendProgress(ByVal percentage As Integer)
    RaiseEvent Progress(percentage)
  End Sub

  Private Sub MakeLiftPlan()
    _fileFunctions = New PlannerFileLoader(GetFolderPath)
    If Not _fileFunctions.LoadDataFiles() Then
      Throw New DataFileLoadException("Could not read machine data, the program will close.")
    End If
    _plannerDataAccess = New PlannerDataAccess(_fileFunctions.PlannerData)
    _plannerDataAccess.IsRailCapable = _fileFunctions.HasRailTippingEntries
    ' The planner, back-stability and tipping data all come from the one loader filled above.
    _liftPlanFactory = New LiftPlanFactory(_plannerDataAccess, New BackStabilityDataAccess(_fileFunctions.RciBackStabilities), _fileFunctions.TippingDataAccess)
  End Sub

  ''' <summary>
  ''' Shared, so the folder of the running assembly can be found without creating a worker.
  ''' </summary>
  Public Shared Function GetFolderPath() As String
    ' CodeBase is a URI such as "file:///C:/Apps/GarneRo.exe"; its local path gives "C:\Apps".
    Dim folderPath As String = IO.Path.GetDirectoryName(New Uri(Reflection.Assembly.GetExecutingAssembly.GetName.CodeBase).LocalPath)
    Return folderPath
  End Function

End Class
