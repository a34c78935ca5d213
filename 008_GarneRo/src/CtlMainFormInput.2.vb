' User control that gathers lift-planning input from text boxes and checkboxes and packages it
' into a LiftPlanTypes.LiftConditions object. Callers push height and radius limits in through
' write-only properties and read the assembled conditions through GetLiftConditions. That property
' fills one new object by passing it through a fixed sequence of private routines. Many entered
' values are multiplied by 1000 before storage.
Imports TeldeVio.Protection.LiftPlan

Partial Public Class CtlMainFormInput
    Inherits System.Windows.Forms.UserControl

    Public Sub New(ByVal dataAccess As IPlannerDataAccess)
        InitializeComponent()
        _dataAccess = dataAccess
    End Sub
#Region " Public Events "
#End Region

#Region " Public Properties "
    ''' <summary>
    ''' Setters only place text in the boxes; nothing is parsed or validated until GetLiftConditions
    ''' reads them back.
    ''' </summary>
    Public WriteOnly Property HeightMin() As String
        Set(value As String)
            Me.txtHeightMin.Text = value
        End Set
    End Property
    Public WriteOnly Property HeightMax() As String
        Set(value As String)
            Me.txtHeightMax.Text = value
        End Set
    End Property
    Public WriteOnly Property RadiusMin() As String
        Set(value As String)
            Me.txtMinLiftRadius.Text = value
        End Set
    End Property
    Public WriteOnly Property RadiusMax() As String
        Set(value As String)
            Me.txtMaxLiftRadius.Text = value
        End Set
    End Property
#End Region

#Region " Private Variables "
    Private _errorProvider As New ErrorProvider
    Private _isFullcircle As Boolean = False
#End Region

#Region " Public Functions "
    ''' <summary>
    ''' Every read builds a fresh LiftConditions, so edits made between reads are always picked up.
    ''' </summary>
    Public ReadOnly Property GetLiftConditions() As LiftPlanTypes.LiftConditions
        Get
            Dim lc As New LiftPlanTypes.LiftConditions
            Call Me.GetRoadRailAxles(lc)
            Call Me.GetCantGrad(lc)
            Call Me.GetSlewArcs(lc)
            Call Me.GetHeightRadiusWalls(lc)
            Call Me.GetExtensionsLiftPoints(lc)
            Call Me.GetLoad(lc)
            Call Me.GetRestrictions(lc)
            Return lc
        End Get
    End Property

#End Region
    Private Sub GetRestrictions(ByRef liftConditions As LiftPlanTypes.LiftConditions)
        ' Unchecked gives an empty Integer?; otherwise Val reads the leading number, so "2.5"
        ' becomes 2500, and non-numeric text gives 0.
        liftConditions.HeightRestriction = If(chkHeightRestrict.Checked, CInt(Val(Me.txtHeightRestriction.Text) * 1000), New Integer?)
        liftConditions.WallLeftChecked = chkWalLleft.Checked
        liftConditions.WallRightChecked = chkWallRight.Checked
        liftConditions.LeftDistanceToHook = chkLeftDistanceToHook.Checked
        liftConditions.RightDistanceToHook = chkRightDistanceToHook.Checked
        ' Distances are filled even when the wall checkboxes are cleared; empty text yields 0.
        liftConditions.LeftWallDistance = Val(Me.txtLeftWallDistance.Text) * 1000
        liftConditions.RightWallDistance = Val(Me.txtRightWallDistance.Text) * 1000
    End Sub
    Private Sub GetLoad(ByRef liftConditions As LiftPlanTypes.LiftConditions)
        ' Total load comes from a label, so "1.2" there becomes 1200.
        liftConditions.TotalLoad = Val(Me.lblTotalLoad.Text) * 1000
        liftConditions.PickLoad = Val(Me.txtPickLoad.Text) * 1000
        liftConditions.AttachLoad = Val(Me.txtAttachLoad.Text) * 1000
    End Sub
End Class
