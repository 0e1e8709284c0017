''' <summary>
''' The project's own exceptions. Each carries only its message and is caught by its type; all are
''' application exceptions, so a handler that catches ApplicationException also takes them.
''' </summary>
Public Class BatchSepApplicationException
    Inherits ApplicationException

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub
End Class

''' <summary>A name the model would not accept (Utilities name checks).</summary>
Public Class BatchSepBadACMName
    Inherits ApplicationException

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub
End Class

''' <summary>A name already used in the same table.</summary>
Public Class BatchSepNonUniqueName
    Inherits ApplicationException

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub
End Class

''' <summary>A value below its lower bound (or not a number, where the callers say so).</summary>
Public Class BatchSepTooLowValueException
    Inherits ApplicationException

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub
End Class

''' <summary>A value above its upper bound.</summary>
Public Class BatchSepTooHighValueException
    Inherits ApplicationException

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub
End Class

''' <summary>Text that should have been a number.</summary>
Public Class BatchSepNotNumberException
    Inherits ApplicationException

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub
End Class
