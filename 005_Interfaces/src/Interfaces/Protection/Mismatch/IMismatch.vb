' Checks for mismatches. IExecute runs Compare, restarts a stopped timer and reads StoppedCounter
' and Flags. IRead adds radius, height, slew, cant and gradient values, a mismatch count and
' errors. IInject replaces Flags as a whole.
Imports Support

Namespace Interfaces.Protection.Mismatch
    Public Interface IMismatch

        Interface IInject
            WriteOnly Property Flags As MisMatchFlags
        End Interface

        Interface IRead
            ''' <summary>
            ''' Nullable Long, so Nothing is a state distinct from a zero count.
            ''' </summary>
            ReadOnly Property StoppedCounter As Long?
            ReadOnly Property Radius As Double
            ReadOnly Property Height As Double
            ReadOnly Property Slew As Double
            ReadOnly Property Flags As MisMatchFlags
            ReadOnly Property CantAngle As Double
            ReadOnly Property GradAngle As Double
            ReadOnly Property NumberOfMismatches As Integer
            Function GetErrors() As List(Of ErrorReport)
        End Interface

        Interface IExecute
            Sub Compare()
            Sub RestartStoppedTimer()
            ReadOnly Property StoppedCounter As Long?
            ReadOnly Property Flags As MisMatchFlags
        End Interface

        ''' <summary>
        ''' Twelve independent Boolean flags, all False in a default value. Because Flags is
        ''' returned by value, a single field cannot be assigned through the property; write the
        ''' whole structure through IInject instead.
        ''' </summary>
        Structure MisMatchFlags
            Public NotSafe As Boolean
            Public Rad As Boolean
            Public Hgt As Boolean
            Public Slw As Boolean
            Public Pre As Boolean
            Public Fore As Boolean
            Public Dipper As Boolean
            Public Jib As Boolean
            Public Board As Boolean
            Public Offset As Boolean
            Public Cant As Boolean
            Public Grad As Boolean
        End Structure

    End Interface
End Namespace
