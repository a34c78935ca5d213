' Designer-generated half of a partial UserControl that declares the control's child controls, a
' read-only data-access field, seven public events and a TandemLiftCalculator field. The child
' controls are WithEvents fields, so handlers in other parts of the class can attach to them
' through Handles clauses. The Dispose override releases the designer's component container before
' base disposal. Because _dataAccess is ReadOnly, it can only be assigned in a constructor or
' field initializer of this class.
Imports System.Windows
Imports EventArgs = System.EventArgs

Imports TeldeVio.Protection
Imports TeldeVio.Data
Imports TeldeVio.LiftPlanCalculator.Geometry
Imports TeldeVio.UI
Imports TeldeVio.Utils
Imports TeldeVio.MachineModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class CtlMainFormInput
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure MyBase.Dispose still runs if releasing the component container
        ' throws.
        Try
            ' disposing is False when the call comes from finalization, and managed components are
            ' released only on an explicit Dispose. The Nothing check covers the case where the
            ' designer never created the container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Base disposal comes last, after this class's own components have been released.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents means that assigning a new control to one of these fields detaches Handles-bound
    ''' handlers from the old control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents chkJib As System.Windows.Forms.CheckBox
    Friend WithEvents radAltDip As System.Windows.Forms.RadioButton
    Friend WithEvents Panel14 As System.Windows.Forms.Panel
    Friend WithEvents btnRailUse As System.Windows.Forms.RadioButton
    Friend WithEvents btnRoadUse As System.Windows.Forms.RadioButton
    Friend WithEvents chkLoRail As System.Windows.Forms.CheckBox
    Friend WithEvents btnLULUse As System.Windows.Forms.RadioButton
    Friend WithEvents pnlExt As System.Windows.Forms.Panel
    Friend WithEvents pnlTeleDippOut As System.Windows.Forms.Panel
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents txtExtention As System.Windows.Forms.TextBox
    Friend WithEvents lblExtBy As System.Windows.Forms.Label
    Friend WithEvents lblExt As System.Windows.Forms.Label
    ''' <summary>
    ''' chkRet and chkExt are RadioButtons despite their prefix, so they raise CheckedChanged both
    ''' when selected and when deselected.
    ''' </summary>
    Friend WithEvents chkRet As System.Windows.Forms.RadioButton
    Friend WithEvents chkExt As System.Windows.Forms.RadioButton
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents chkQH As System.Windows.Forms.RadioButton
    Friend WithEvents chkALP2 As System.Windows.Forms.RadioButton
    Friend WithEvents chkBP As System.Windows.Forms.RadioButton
    Friend WithEvents chkALP1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents lblJib As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents pnlCant As System.Windows.Forms.Panel
    Friend WithEvents btnCantDn As System.Windows.Forms.RadioButton
    Friend WithEvents picUpDnCant As System.Windows.Forms.PictureBox
    Friend WithEvents btnCantUD As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtCant As System.Windows.Forms.TextBox
    Friend WithEvents btnCantUp As System.Windows.Forms.RadioButton
    Friend WithEvents pnlRoad As System.Windows.Forms.Panel
    Friend WithEvents picRoads As System.Windows.Forms.PictureBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents chkAxleLockFront As System.Windows.Forms.CheckBox
    Friend WithEvents chkStabiliser As System.Windows.Forms.CheckBox
    Friend WithEvents chkCwtOut As System.Windows.Forms.CheckBox
    Friend WithEvents chkAxleLockRear As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' ToolTip1 is a component, not a control, so it has no place in the Controls collection.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents radStandardDipper As System.Windows.Forms.RadioButton
    Friend WithEvents lblLiftingOver As System.Windows.Forms.Label
    Friend WithEvents pnlRightWallDistance As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblRightWallLegend As System.Windows.Forms.Label
    Friend WithEvents txtRightWallDistance As System.Windows.Forms.TextBox
    Friend WithEvents lblLeftWallLegend As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents chkLeftDistanceToHook As System.Windows.Forms.CheckBox
    Friend WithEvents chkRightDistanceToHook As System.Windows.Forms.CheckBox
    Friend WithEvents pnlLeftSlew As System.Windows.Forms.Panel
    Friend WithEvents pnlRightSlew As System.Windows.Forms.Panel

#Region "Fields"

    ''' <summary>
    ''' ReadOnly fixes the reference after construction, but the object it refers to can still
    ''' change state through its own members.
    ''' </summary>
    Private ReadOnly _dataAccess As LiftPlan.IPlannerDataAccess

#End Region

#Region "Events"
    ''' <summary>
    ''' RaiseEvent on any of these events does nothing when no handler is attached, so listeners
    ''' subscribed after a change miss that notification.
    ''' </summary>
    Public Event InputChanged As InputChangedEventHandler
    Public Event StabiliserEvent As StabiliserEventEventHandler
    Public Event CounterweightEvent As CounterweightEventEventHandler
    Public Event FrontAxleLockEvent As FrontAxleLockEventEventHandler
    Public Event RearAxleLockEvent As RearAxleLockEventEventHandler
    Public Event RoadRailEvent As RoadRailEventEventHandler
    Public Event CantGradEvent As CantGradEventEventHandler

#End Region

    ''' <summary>
    ''' This field is not ReadOnly, so it can be created or replaced after construction, and the
    ''' Dispose override here does not release it.
    ''' </summary>
    Private _frmTandemLiftCalculator As TandemLiftCalculator

End Class
