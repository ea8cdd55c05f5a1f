' Stand-in for the Teigha (ODA .NET) library, namespace Teigha.Runtime — not the real library.
Namespace Teigha.Runtime

    Public Class DisposableWrapper
        Implements IDisposable
        ' Nothing to release: objects stay in their database after Dispose.
        Public Overridable Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class RXObject
        Inherits DisposableWrapper
    End Class

    Public Class Exception
        Inherits System.Exception
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Class Services
        Inherits DisposableWrapper
    End Class

    Public Class DynamicLinker
        Inherits RXObject
        ' No modules to load in the stand-in.
        Public Sub LoadApp(applicationName As String, silent As Boolean, asCurrent As Boolean)
        End Sub
    End Class

    Public Class SystemObjects
        Private Shared _linker As New DynamicLinker
        Public Shared ReadOnly Property DynamicLinker As DynamicLinker
            Get
                Return _linker
            End Get
        End Property
    End Class

End Namespace
