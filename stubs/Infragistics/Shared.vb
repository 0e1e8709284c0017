' Stand-in for the Infragistics.Shared assembly: the SubObjectBase base class whose Tag src reads
' through a cast (CType(column, SubObjectBase).Tag).
Namespace Infragistics.Shared

    Public Class SubObjectBase
        Public Property Tag As Object
    End Class

End Namespace
