Imports System.IO
Imports System.Reflection

Public Module EmbeddedAssemblyResolverModule
    Public ReadOnly Property AppDomainAssemblies As Dictionary(Of String, Assembly)
        Get
            ' Rebuilt on every access. Two loaded assemblies may share a full name (one loaded from
            ' bytes again); the first loaded stands for that name.
            Return AppDomain.CurrentDomain.GetAssemblies().GroupBy(Function(a) a.FullName).ToDictionary(Function(g) g.Key, Function(g) g.First)
        End Get
    End Property

    Public Function ResolveAppDomainAssemblies(sender As Object, args As ResolveEventArgs) As Assembly
        If AppDomainAssemblies.ContainsKey(args.Name) Then Return AppDomainAssemblies.Item(args.Name)
        Dim AssemblyName As String = $"{Assembly.GetExecutingAssembly.FullName.Split(",").First}.{args.Name.Split(",").First}.dll"
        Return LoadEmbeddedAssembly(System.Reflection.Assembly.GetExecutingAssembly, AssemblyName)
    End Function

    Public Function LoadEmbeddedAssembly(ByVal CurrentAssembly As System.Reflection.Assembly, ByVal EmbeddedAssemblyName As String) As System.Reflection.Assembly
        If AppDomainAssemblies.ContainsKey(EmbeddedAssemblyName) Then Return AppDomainAssemblies.Item(EmbeddedAssemblyName) ' Already have it!
        Using DLLStream As Stream = CurrentAssembly.GetManifestResourceStream(EmbeddedAssemblyName)
            If DLLStream Is Nothing Then Return Nothing ' No Stream - Likely DLL Isn't there!
            ' Upper bound is Length - 1, so an empty resource gives a zero-length array.
            Dim ByteArray(0 To CInt(DLLStream.Length - 1)) As Byte
            DLLStream.Read(ByteArray, 0, ByteArray.Length)
            Return Reflection.Assembly.Load(ByteArray)
        End Using
    End Function

End Module
