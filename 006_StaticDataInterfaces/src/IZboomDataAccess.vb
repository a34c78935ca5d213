''' <summary>
''' Exposes only the offset boom enum, read-only.
''' </summary>
Public Interface IZboomDataAccess
    ReadOnly Property OffsetBoom() As Global.Support.SharedSystemTypes.EOffsetBoom
End Interface
