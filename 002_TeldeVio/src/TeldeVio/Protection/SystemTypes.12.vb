' Front and back track twist enum with its member array, filled by the module constructor.
Namespace TeldeVio.Protection
    Partial Public Module SystemTypes
        Public Enum ETrackTwistType
            Front
            Back
        End Enum

        Public ReadOnly TrackTwistTypeArray() As System.Enum
    End Module
End Namespace
