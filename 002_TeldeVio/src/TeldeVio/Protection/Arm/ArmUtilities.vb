' Works out the farthest reach of the arm as one unsigned length. It adds the fixed stub pin
' offset, the stub and fore lengths and the fitted dipper, then either the quick hitch or the jib.
' Dipper and jib lengths add the channel's maximum extension only when that analog channel is
' allocated, so an unallocated channel counts the retracted length. Hook and attachment flags come
' from the vertical test object, and all lengths come from the arm configuration.
Imports TeldeVio.Sensors
Imports TeldeVio.SharedSystemTypes

Namespace TeldeVio.Protection.Arm

    Public Class ArmUtilities

        Private ReadOnly _dataAccess As IArmConfigurations
        Private ReadOnly _arm As IVertical.ITest
        Private ReadOnly _extensionsAndPressures As TeldeVio.Sensors.ExtensionsAndPressures.IExtensionsAndPressuresValue

        Public Sub New(
            ByVal arm As IVertical.ITest,
            ByVal extensionsAndPressures As TeldeVio.Sensors.ExtensionsAndPressures.IExtensionsAndPressuresValue,
            ByVal dataAccess As IArmConfigurations
        )
            _arm = arm
            _extensionsAndPressures = extensionsAndPressures
            _dataAccess = dataAccess
        End Sub

        ''' <summary>
        ''' Example: stub pin X 500, stub 2000, fore 0, dipper 3000 with a 1000 maximum extension
        ''' and a quick hitch of 400 give 500+2000+0+4000+400 = 6900. CUInt rounds to whole units
        ''' and raises OverflowException if the sum is negative.
        ''' </summary>
        Public Function MaxExtendedLength() As UInteger
            Dim extendedLength = CUInt(_dataAccess.StubPinXToOrigin + _dataAccess.StubLength + _dataAccess.ForeLength)
            extendedLength += GetDipperLength()
            extendedLength += GetQhOrJibLength()
            Return extendedLength
        End Function

        Private Function GetQhOrJibLength() As UInteger
            ' The quick hitch takes priority over the jib: when the hook option marks a quick
            ' hitch for the fitted dipper type, no jib length is added.
            If HasAltDipperWithQh() Or HasNormalDipperWithQh() Then
                Return CUInt(_dataAccess.QuickHitchLength)
            End If
            Return GetJibLength()
        End Function

        Private Function HasAltDipperWithQh() As Boolean
            ' Tests a flag bit of HookConfigOption, and only when the alt dipper is fitted.
            Return _arm.AltDipperFitted And ((_arm.HookConfigOption And 32) = 32)
        End Function

        Private Function HasNormalDipperWithQh() As Boolean
            Return Not _arm.AltDipperFitted And ((_arm.HookConfigOption And EnumHookOn.QH) = EnumHookOn.QH)
        End Function

        Private Function GetJibLength() As UInteger
            Dim jibLength As UInteger = 0
            ' Stays zero unless the special sensor option is Jib and a jib is attached.
            If _dataAccess.SpecialSensorOpt = ESpecialSensorOpt.Jib And _arm.JibAttached Then
                If Me._extensionsAndPressures.IsAllocated(SystemTypes.EAnalogInputChannels.Jib) Then
                    jibLength = CUInt(_dataAccess.AltDipJibLength + Me._extensionsAndPressures.MaxPressureOrLength(SystemTypes.EAnalogInputChannels.Jib))
                Else
                    jibLength = CUInt(_dataAccess.AltDipJibLength)
                End If
            End If
            Return jibLength
        End Function

        Private Function GetDipperLength() As UInteger
            ' With the alt dipper fitted, its fixed AltDipJibLength is used and no dipper
            ' extension is read.
            If Not _arm.AltDipperFitted Then
                If Me._extensionsAndPressures.IsAllocated(SystemTypes.EAnalogInputChannels.Dipper) Then
                    Return CUInt(_dataAccess.DipperLength + Me._extensionsAndPressures.MaxPressureOrLength(SystemTypes.EAnalogInputChannels.Dipper))
                Else
                    Return CUInt(_dataAccess.DipperLength)
                End If
            End If
            Return CUInt(_dataAccess.AltDipJibLength)
        End Function

    End Class

End Namespace
