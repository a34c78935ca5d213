' Hands out IGenericInterpolatorDataAccess objects chosen by counterweight and, for the one-wheel
' cases, by axle lock state as well.
Imports Support
Namespace Global.TeldeVio.DataFiles.Tipping


Public Interface ITippingDataAccess


    ''' <summary>
    ''' This is the Default property, so callers write tipping(cwt, axleLock) for the one-wheel rail
    ''' data; the other three must be called by name.
    ''' </summary>
    Default ReadOnly Property GetOneWheelRailDataAccess(ByVal cwt As Global.Support.SharedSystemTypes.ECwt, ByVal axleLock As Global.Support.SharedSystemTypes.EnumAxleLockState) As IGenericInterpolatorDataAccess

    ReadOnly Property GetOneWheelRoadDataAccess(ByVal cwt As Global.Support.SharedSystemTypes.ECwt, ByVal axleLock As Global.Support.SharedSystemTypes.EnumAxleLockState) As IGenericInterpolatorDataAccess

    ReadOnly Property GetStabilisersDataAccess(ByVal cwt As Global.Support.SharedSystemTypes.ECwt) As IGenericInterpolatorDataAccess

    ReadOnly Property GetTwoWheelRailDataAccess(ByVal cwt As Global.Support.SharedSystemTypes.ECwt) As IGenericInterpolatorDataAccess


End Interface
End Namespace
