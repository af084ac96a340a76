''' <summary>
''' Ties the module's resolver to the current AppDomain's AssemblyResolve event for the lifetime of
''' an instance: construction adds the handler, Dispose removes it, and Initialized tracks which.
''' </summary>
Public Class EmbeddedAssemblyResolverClass
    Implements IDisposable
    Private disposedValue As Boolean

    Public ReadOnly Property Initialized As Boolean

    Public Event Initilized()
    Public Event Uninitilized()

    Public Sub New()
        Try
            If Initialized = False Then
                AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf ResolveAppDomainAssemblies
                _Initialized = True
                RaiseEvent Initilized()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Sub

    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                ' A new delegate to the same shared method compares equal, so this removes the one
                ' added in New.
                RemoveHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf ResolveAppDomainAssemblies
                _Initialized = False
                RaiseEvent Uninitilized()
            End If
        End If
        ' Set even when disposing is False, so later calls do nothing.
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub

End Class
